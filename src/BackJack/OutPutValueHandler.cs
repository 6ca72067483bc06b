namespace BackJack
{
    //delegate for updating button green text ( showing results and player hand value)
    public delegate void OutPutValueHandler(int box, string value, bool splited = false);
}
