using System.Windows;
using Microsoft.Phone.Controls;

namespace BlackJack
{
    public partial class MainPage : PhoneApplicationPage
    {
    }
}
