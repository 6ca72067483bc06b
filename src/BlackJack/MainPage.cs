/*
 * Runs a one-screen blackjack game. The game builds a 52-card deck from the value and suit lists,
 * draws cards at random, removes them from the deck and shows each one as an image that one shared
 * storyboard fades and slides into place. Play moves forward through handlers attached to
 * showAnim.Completed, so each finished card animation starts the next step: player card, face-down
 * dealer card, second player card, face-up dealer card, and then the player's draw or pass. After
 * Pass, button1_Click keeps drawing dealer cards until the dealer stops, and then Result shows a
 * win or lose banner. The hand totals, soft-ace flags and turn flags are fields that every step
 * shares, and Reset clears them at the start of each round, while the back key toggles a pause
 * panel laid over the hidden page.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Ink;
using System.Windows.Media;
using System.Windows.Media.Animation;
using Microsoft.Phone.Controls;
using System.Collections.Generic;
using System.Windows.Media.Imaging;
using System.Threading;
using System.Windows.Resources;
using System.IO;
using System.Windows.Threading;
using Microsoft.Xna.Framework.Audio;
using Microsoft.Xna.Framework;

namespace BlackJack
{
    public partial class MainPage : PhoneApplicationPage
    {
        /// <summary>
        /// The remaining deck; drawn cards are removed from it, and it is refilled with all 52
        /// cards only after it runs empty.
        /// </summary>
        List<Card> cards = null;
        List<EValue> figures = null;
        List<EColor> types = null;
        Random random = null;
        /// <summary>
        /// Left offsets for the next dealer and player card; each card adds 35. A dealX of 0 tells
        /// button1_Click that the dealer has no card yet.
        /// </summary>
        short dealX = 0, userX = 0;
        Duration duration;
        /// <summary>
        /// Running hand totals with aces already adjusted; the dealer's total leaves out the
        /// face-down card until Pass.
        /// </summary>
        short userWeight = 0, dealWeight = 0;
        /// <summary>
        /// The dealer's face-down card, kept out of dealWeight until pass_Click reveals it.
        /// </summary>
        Card dealCard = null;
        /// <summary>
        /// b_dealTurn is true from Pass until the round ends. b_dealEnd stays true until the
        /// dealer's face-up card is dealt, and while it is true every player card chains into a
        /// dealer step.
        /// </summary>
        bool b_dealTurn = false, uWin = false, b_dealEnd = true;
        SoundEffect cardSound = null, shuffleSound = null;
        bool b_next = false, b_end = false, paused = false, soundOn = true;
        // An ace in the hand still counted as 11.
        bool b_userSoft = false, b_dealSoft = false;
        /// <summary>
        /// Counts rounds started in trial mode in this page instance; rate_Click refuses a third.
        /// </summary>
        int trialGame = 0;
        Microsoft.Phone.Marketplace.LicenseInformation license = null;
        // Constructor
        public MainPage()
        {
            license = new Microsoft.Phone.Marketplace.LicenseInformation();
            InitializeComponent();
            
            // The lists must be filled first, because InitializeCards loops over them to build the
            // deck.
            InitialiseLists();
            InitializeCards();
            if (ApplicationLicense.IsInTrialMode)
                trialLabel.Visibility = Visibility.Visible;

            random = new Random();
            duration = new Duration(TimeSpan.FromSeconds(1));

            //sounds
            Stream soundStream = TitleContainer.OpenStream("sound/deal.wav");
            cardSound = SoundEffect.FromStream(soundStream);
            soundStream.Dispose();
            // XNA audio used from a Silverlight page needs FrameworkDispatcher.Update to be
            // pumped, so it is called after each sound is loaded.
            FrameworkDispatcher.Update();

            soundStream = TitleContainer.OpenStream("sound/shuffle.wav");
            shuffleSound = SoundEffect.FromStream(soundStream);
            soundStream.Dispose();
            FrameworkDispatcher.Update();
        }
        /// <summary>
        /// Fills the thirteen values from Two up to the ace, plus the four suits; draws pick by
        /// random index, so this order does not decide which card comes next.
        /// </summary>
        private void InitialiseLists()
        {
            figures = new List<EValue>();
            figures.Add(EValue.Two);
            figures.Add(EValue.Three);
            figures.Add(EValue.Four);
            figures.Add(EValue.Five);
            figures.Add(EValue.Six);
            figures.Add(EValue.Seven);
            figures.Add(EValue.Eight);
            figures.Add(EValue.Nine);
            figures.Add(EValue.Ten);
            figures.Add(EValue.Jack);
            figures.Add(EValue.Queen);
            figures.Add(EValue.King);
            figures.Add(EValue.As);

            types = new List<EColor>();
            types.Add(EColor.Diamond);
            types.Add(EColor.Heart);
            types.Add(EColor.Spade);
            types.Add(EColor.Club);
        }
        /// <summary>
        /// Builds one card for each suit and value pair, 4 times 13 for 52, and replaces whatever
        /// list was there before.
        /// </summary>
        private void InitializeCards()
        {
            cards = new List<Card>();
            foreach (EColor t in types)
            {
                foreach (EValue f in figures)
                {
                    cards.Add(new Card(t, f));
                }
            }           
        }
        /// <summary>
        /// Shows a "Shuffle Cards" banner in the player area and points both animations at it, so
        /// the storyboard the caller starts animates the banner instead of the card just drawn.
        /// AfterShown later removes this banner as the last child of userCards.
        /// </summary>
        private void ShuffleCards()
        {
            Border border = new Border();
            border.Width = 380; border.Height = 160;
            border.BorderBrush = new SolidColorBrush(Colors.White); border.BorderThickness = new Thickness(3);
            border.Background = new SolidColorBrush(Colors.Red);
            Canvas.SetLeft(border, 50); Canvas.SetTop(border, -150);
            TextBlock tb = new TextBlock();
            tb.Text = "Shuffle Cards"; tb.FontSize = 55; tb.Margin = new Thickness(25); tb.Height = 78; tb.Width = 335;
            border.Child = tb;
            userCards.Children.Add(border);
            Storyboard.SetTarget(showAnim, border);
            moveAnim.To = 50;
            Storyboard.SetTarget(moveAnim, border);
            storyboard.Begin();
            if (soundOn)
                shuffleSound.Play();
        }
        //при победе пользователя
        #region Победа
        private void Result(bool mode)
        {
            // Ends the round. It detaches every step handler so that no further card or dealer
            // turn fires, re-enables the start button and shows a banner whose text comes from
            // uWin.
            pass.IsEnabled = false;
            draw.IsEnabled = false;
            showAnim.Completed -= new EventHandler(showResult);
            showAnim.Completed -= new EventHandler(dealTurn);
            rate.IsEnabled = true;            
            storyboard.Stop();
            Border border = new Border();
            border.Width = 380; border.Height = 160;
            border.BorderBrush = new SolidColorBrush(Colors.White); border.BorderThickness = new Thickness(3);
            border.Background = new SolidColorBrush(Colors.Red);
            Canvas.SetLeft(border, 50); Canvas.SetTop(border, -150);
            TextBlock tb = new TextBlock();
            tb.Text = uWin ? "   You Win!" : "   You Lose!"; tb.FontSize = 55; tb.Margin = new Thickness(25); tb.Height = 78; tb.Width = 335;
            border.Child = tb;
            userCards.Children.Add(border);
            Storyboard.SetTarget(showAnim, border);
            moveAnim.To = 50;
            Storyboard.SetTarget(moveAnim, border);
            showAnim.Completed -= new EventHandler(showResult);
            showAnim.Completed -= new EventHandler(AfterShown);
            showAnim.Completed -= new EventHandler(dealTurn);
            showAnim.Completed -= new EventHandler(userTurn);
            storyboard.Begin();
            // Set after the banner starts, so any later animation this round begins from 50; Reset
            // puts back the 330 start for the next round.
            moveAnim.From = 50;
            draw.IsEnabled = false;
            pass.IsEnabled = false;
            b_dealTurn = false;
        }
        #endregion
        //старт игры    
        #region Госты
        private void StartGame()
        {
            //clear
            Reset();
            //init
            draw.IsEnabled = false;
            // The first player card. Because Reset set b_dealEnd, this queues dealTurn, which runs
            // the opening deal chain.
            UserDrawCard();            
            rate.IsEnabled = false;            
        }
        //первая доп карта у дилера
        private void DealDrawFirstCard()
        {            
            // Deals the dealer's hole card with the card-back image, so its value lives only in
            // dealCard. Next returns 0 to Count minus 1, which is a valid index as long as the
            // deck is not empty.
            int rnd = random.Next(cards.Count);
            dealCard = cards[rnd];
            cards.Remove(dealCard);
            Image img = new Image();
            img.Source = new BitmapImage(new Uri("img\\cards\\back.png", UriKind.Relative));
            img.Stretch = Stretch.Fill;
            Canvas.SetLeft(img, dealX);
            dealerCards.Children.Add(img);
            img.Opacity = 1;            
            storyboard.Stop();
            moveAnim.To = dealX;
            dealX += 35;           
            Storyboard.SetTarget(showAnim, img);
            Storyboard.SetTarget(moveAnim, img);
            // When this draw empties the deck, the shuffle banner takes over this card's
            // animation, and AfterShown rebuilds the deck once it ends.
            if (cards.Count == 0)
            {
                ShuffleCards();
                draw.IsEnabled = false;
                showAnim.Completed += new EventHandler(AfterShown);
            }            
            storyboard.Begin();            
            if (soundOn)
                cardSound.Play();
        }
        //дилер добирает карты
        private void DealDrawCard()
        {
            // Deals a face-up dealer card, updates dealWeight with ace handling and colour, and
            // detects a dealer bust or, on the opening face-up card, a dealer blackjack.
            int rnd = random.Next(cards.Count);
            Card c = cards[rnd];
            cards.Remove(c);
            Image img = new Image();
            img.Source = new BitmapImage(new Uri(c.ImgUrl, UriKind.Relative));
            img.Stretch = Stretch.Fill;
            Canvas.SetLeft(img, dealX);
            dealerCards.Children.Add(img);
            img.Opacity = 1;            
            storyboard.Stop();            
            moveAnim.To = dealX;
            dealX += 35;
            Storyboard.SetTarget(showAnim, img);
            Storyboard.SetTarget(moveAnim, img);
            if (cards.Count == 0)
            {
                ShuffleCards();
                draw.IsEnabled = false;
                // After Pass, dealTurn is queued again behind AfterShown, so the deck is rebuilt
                // before the dealer draws again.
                showAnim.Completed -= new EventHandler(dealTurn);
                showAnim.Completed += new EventHandler(AfterShown);
                if (b_dealTurn)
                    showAnim.Completed += new EventHandler(dealTurn);
                dealTotalWeight.Text = dealWeight.ToString();
            }
            storyboard.Begin();            
            if (soundOn)
                cardSound.Play();

            dealWeight+= c.Weight;
            // An ace gets an extra 10 only while that keeps the total under 22. For example, 7
            // then an ace gives 8, plus 10 for 18. At 15, an ace stays at 16. An ace counted as
            // 11 drops back to 1 when a later card would bust the hand.
            if (c.Figure == EValue.As && (dealWeight + 10) < 22)
            {
                dealWeight += 10;
                b_dealSoft = true;
            }
            else if (dealWeight > 21 && b_dealSoft)
            {
                dealWeight -= 10;
                b_dealSoft = false;
            }
            dealTotalWeight.Text = dealWeight.ToString();
            //проверка на перебор при добавлении карты
            //раскраска крассивая
            #region Color
            if (dealWeight < 11)
            {
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Green);
            }
            else if (dealWeight < 17)
            {
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Yellow);
            }
            else if (dealWeight < 22)
            {
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Orange);
            }
            else
            {
                // A dealer bust marks the player as winner, and the result banner waits until this
                // card's animation ends. After Pass, dealTurn already settles the round then.
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Red);
                uWin = true;
                if (!b_dealTurn)
                    showAnim.Completed += new EventHandler(showResult);
            }
            #endregion
            // An ace as the hole card is counted as 10 here, once, with the opening face-up card.
            // Its own Weight is added when it is revealed at Pass.
            if (dealCard.Figure == EValue.As && dealerCards.Children.Count == 2)
            {
                dealWeight += 10;
                b_dealSoft = true;
            }
            // The hole card is still face down, so its weight is added for the check.
            if (dealWeight + dealCard.Weight == 21 || dealWeight + dealCard.Weight == 22)
            {
                // Only for the opening face-up card, when the dealer holds just the hole card and
                // this one. With a face-up ace counted as 11 and a hole ace adding 10 above, the
                // total is 21, and the hole card's own 1 makes 22, so 22 also counts as blackjack
                // here.
                if (dealerCards.Children.Count == 2)
                {
                    // Queues showResult so the loss banner appears after this card's animation,
                    // and turns the hole card face up.
                    showAnim.Completed += new EventHandler(showResult);
                    ((Image)dealerCards.Children[0]).Source = new BitmapImage(new Uri(dealCard.ImgUrl, UriKind.Relative));                    
                    uWin = false;
                    pass.IsEnabled = false;
                    draw.IsEnabled = false;                    
                    // Shown as 21 even when the sum checked above is 22.
                    dealTotalWeight.Text = "21";
                }
            }
        }
        //пользователь тянет карту
        private void UserDrawCard()
        {            
            // Deals a face-up player card, adjusts userWeight for aces, colours the total and
            // queues the next step on showAnim.Completed: showResult on a bust or a two-card
            // blackjack, and dealTurn while the opening deal is still running.
            int rnd = random.Next(cards.Count);
            Card c = cards[rnd];
            cards.Remove(c);
            Image img = new Image();
            img.Source = new BitmapImage(new Uri(c.ImgUrl, UriKind.Relative));
            img.Stretch = Stretch.Fill;
            Canvas.SetLeft(img, userX);
            userCards.Children.Add(img);
            img.Opacity = 1;            
            storyboard.Stop();            
            moveAnim.To = userX;
            userX += 35;
            Storyboard.SetTarget(showAnim, img);
            Storyboard.SetTarget(moveAnim, img);
            if (cards.Count == 0)
            {
                ShuffleCards();
                draw.IsEnabled = false;
                showAnim.Completed += new EventHandler(AfterShown);
                userTotalWeight.Text = userWeight.ToString();               
            }
            storyboard.Begin();
            if (soundOn)
                cardSound.Play();

            userWeight+=c.Weight;
            if (c.Figure == EValue.As && (userWeight + 10) < 22)
            {
                userWeight += 10;
                b_userSoft = true;
            }
            else if (userWeight > 21 && b_userSoft)
            {
                userWeight -= 10;
                b_userSoft = false;
            }
            userTotalWeight.Text = userWeight.ToString();
            //проверка не больше 21
            //раскраска крассивая
            #region Color
            if (userWeight < 11)
            {
                userTotalWeight.Foreground = new SolidColorBrush(Colors.Green);
            }
            else if (userWeight < 17)
            {
                userTotalWeight.Foreground = new SolidColorBrush(Colors.Yellow);
            }
            else if (userWeight < 22)
            {
                userTotalWeight.Foreground = new SolidColorBrush(Colors.Orange);
            }
            else
            {
                userTotalWeight.Foreground = new SolidColorBrush(Colors.Red);
                // A bust leaves uWin false, so the banner queued here reads as a loss.
                showAnim.Completed += new EventHandler(showResult);
            }
            #endregion
            //проверка на блекджек
            if (userWeight == 21 || userWeight == 22)
            {
                // A total of 21 or 22 on exactly two cards wins at once, before the dealer plays.
                if (userCards.Children.Count == 2)
                {
                    uWin = true;
                    userTotalWeight.Text = "21";
                    pass.IsEnabled = false;
                    draw.IsEnabled = false;
                    showAnim.Completed += new EventHandler(showResult);
                    // The round ends here, so no dealer card follows.
                    b_dealEnd = false;
                }
            }
            // True only during the opening deal, so the hole card and face-up card follow the
            // player's first two cards. Later draws queue nothing, and the player keeps control.
            if (b_dealEnd)
                showAnim.Completed += new EventHandler(dealTurn);
        }
        //result for menu
        private void showResult(object sender, EventArgs e)
        {
            // Delegate removal matches on target and method, so each -= drops one earlier
            // subscription of that handler; Result then clears the remaining step handlers.
            showAnim.Completed -= new EventHandler(showResult);
            showAnim.Completed -= new EventHandler(dealTurn);
            rate.IsEnabled = true;
            Result(false);
            draw.IsEnabled = false;
            pass.IsEnabled = false;
            b_dealTurn = false;
        }
        //after card shown
        private void AfterShown(object sender, EventArgs e)
        {
            // Runs once the shuffle banner has finished. After a half-second pause it restarts the
            // storyboard, removes the banner as the last child of userCards, lets the player draw
            // again, detaches itself and rebuilds a full deck.
            Thread.Sleep(500);
            storyboard.Stop();            
            storyboard.Begin();
            userCards.Children.RemoveAt(userCards.Children.Count - 1);
            draw.IsEnabled = true;
            showAnim.Completed -= new EventHandler(AfterShown);
            InitializeCards();
        }
        #endregion
        //пользователь тянет карту
        #region EventHandlers
        private void draw_Click(object sender, RoutedEventArgs e)
        {            
            UserDrawCard();            
        }
        //start game
        private void rate_Click(object sender, RoutedEventArgs e)
        {
            // Starts a round. In trial mode only two rounds are allowed; after that the trial
            // panel is shown and the start button stays disabled.
            if (ApplicationLicense.IsInTrialMode)
            {
                if (trialGame < 2)
                {
                    trialGame++;
                    StartGame();
                }
                else
                {
                    trialMenu.Visibility = System.Windows.Visibility.Visible;
                    trialText.Text = "\t   It was trial\n \t   version of \n\t   BlackJack.\nIf you want more, \n\tplease buy full \n\t\t  game!";
                    rate.IsEnabled = false;
                }
                
            }
            else
                StartGame();
        }
        //pass
        private void pass_Click(object sender, RoutedEventArgs e)
        {
            // Reveals the hole card and adds its weight, which dealWeight did not include until
            // now, then starts the dealer's turn with a direct button1_Click call.
            b_dealTurn = true; 
            ((Image)dealerCards.Children[0]).Source = new BitmapImage(new Uri(dealCard.ImgUrl, UriKind.Relative));
            dealWeight += dealCard.Weight;
            dealTotalWeight.Text = dealWeight.ToString();
            #region Color
            // Colour bands shared by both totals: under 11 green, 11 to 16 yellow, 17 to 21
            // orange, over 21 red.
            if (dealWeight < 11)
            {
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Green);
            }
            else if (dealWeight < 17)
            {
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Yellow);
            }
            else if (dealWeight < 22)
            {
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Orange);
            }
            else
            {
                dealTotalWeight.Foreground = new SolidColorBrush(Colors.Red);
            }
            #endregion
            // Queued before the first dealer decision, so each completed dealer animation triggers
            // the next one, and a Result right away takes it off again.
            showAnim.Completed += new EventHandler(dealTurn);
            button1_Click(sender, null);            
            draw.IsEnabled = false;
            pass.IsEnabled = false;            
            b_end = true;   
        }
        //next turn of dealer
        private void button1_Click(object sender, RoutedEventArgs e)
        {            
            // Runs one dealer step chosen by state. With no dealer card yet, it deals the hole
            // card and hands back for the player's second card. During the opening deal it deals
            // the face-up card and opens play. After Pass, the dealer draws while under 17 and
            // behind the player; otherwise the round is settled.
            if (dealX == 0)
            {
                DealDrawFirstCard();
                showAnim.Completed += new EventHandler(userTurn);
                // dealTurn is what called this step, so taking it off leaves userTurn as the only
                // next step.
                showAnim.Completed -= new EventHandler(dealTurn);
                return;
            }
            if (!b_dealTurn && b_dealEnd && dealWeight < 17 && !b_end)
            {
                DealDrawCard();
                draw.IsEnabled = true;
                pass.IsEnabled = true;
                showAnim.Completed -= new EventHandler(dealTurn);
                b_dealEnd = false;                    
                return;
            }
            // For example, a dealer at 15 against a player at 19 draws again. A dealer at 17
            // against 19 stops and the player wins, and a dealer at 19 against 19 also stops,
            // where the tie counts as a loss below.
            if (dealWeight < 17 && dealWeight < userWeight)
            {
                b_next = true;
                // Pauses the calling thread for one second before the next dealer card. The
                // dealTurn handler still attached from Pass repeats this step when the card's
                // animation ends.
                Thread.Sleep(1000);
                DealDrawCard();
                return;
            }
            if (dealWeight < userWeight || dealWeight > 21)
                uWin = true;
            else
                uWin = false;
            Result(true);
        }
        //dealtour
        private void dealTurn(object sender, EventArgs e)
        {
            // Lets button1_Click run from showAnim.Completed.
            button1_Click(sender, null);
        }
        //usertour
        private void userTurn(object sender, EventArgs e)
        {
            // Deals the player's second card, then detaches itself so the chain goes on only
            // through the dealTurn that UserDrawCard queues.
            UserDrawCard();
            showAnim.Completed -= new EventHandler(userTurn);
        }
        //reset
        private void Reset()
        {            
            // Clears hands, totals, colours and flags for a new round. Setting b_dealEnd to true
            // makes the next player card start the opening deal chain. The deck is not rebuilt, so
            // a new round uses the cards left over.
            userWeight = dealWeight = dealX = userX = 0;
            b_userSoft = b_dealSoft = false;
            userTotalWeight.Text = userWeight.ToString();
            dealTotalWeight.Text = dealWeight.ToString();
            b_end = false;
            b_next = false;
            // Cards slide in from 330 toward their slot; Result leaves From at 50, so it is set
            // back here.
            moveAnim.From = 330;
            userTotalWeight.Foreground = new SolidColorBrush(Colors.Green);
            dealTotalWeight.Foreground = new SolidColorBrush(Colors.Green);
            uWin = false;
            while (userCards.Children.Count > 0)            
                userCards.Children.RemoveAt(0);            
            while (dealerCards.Children.Count > 0)            
                dealerCards.Children.RemoveAt(0);            
            b_dealTurn = false;
            b_dealEnd = true;
            rate.IsEnabled = true;
        }
        //page loaded
        private void PhoneApplicationPage_Loaded(object sender, RoutedEventArgs e)
        {
        }
        #endregion
        #region Menu
        //menu back button
        protected override void OnBackKeyPress(System.ComponentModel.CancelEventArgs e)
        {
            // The first press hides every page element, adds a pause panel as the last child of
            // LayoutRoot and cancels the navigation. The next press removes that panel, shows the
            // page again and lets the back navigation go ahead.
            paused = !paused;
            if (paused)
            {
                for (int i = 0; i < LayoutRoot.Children.Count; i++)
                {
                    LayoutRoot.Children[i].Visibility = System.Windows.Visibility.Collapsed;
                }                                
                StackPanel sp = new StackPanel();
                Grid.SetRowSpan(sp, 5);                
                TextBlock txt = new TextBlock();
                txt.Text = "Pause"; txt.FontSize = 50; txt.HorizontalAlignment = System.Windows.HorizontalAlignment.Center;
                sp.Children.Add(txt);
                Button bResume = new Button(); bResume.Content = "Resume"; bResume.Height = 100; bResume.Click += new RoutedEventHandler(resumeClick);
                sp.Children.Add(bResume);
                Button bSound = new Button(); bSound.Content = soundOn ? "Sound: ON" : "Sound: OFF"; bSound.Height = 100; bSound.Click += new RoutedEventHandler(soundClick);
                sp.Children.Add(bSound);
                TextBlock txt2 = new TextBlock();
                txt2.Text = "\n\nPress back button (arrow)\n again to close application\n\n"; txt2.FontSize = 30; txt2.HorizontalAlignment = System.Windows.HorizontalAlignment.Center;
                sp.Children.Add(txt2);
                TextBlock txt3 = new TextBlock();
                txt3.Text = " \t\t\t\tThese card images were created form \n\t\t\t\t\t\tthe SVG cards by Alex Carter\n \t\t(free under the Creative Commons Licence).";
                txt3.Text += "\n\n\t\t\t\t\t\t\t\t\t\tWebSite: \n\t\thttp://cards.example/playingcards.html";
                sp.Children.Add(txt3);
                LayoutRoot.Children.Add(sp);
                e.Cancel = true;                  
            }
            else
            {
                LayoutRoot.Children.RemoveAt(LayoutRoot.Children.Count - 1);
                for (int i = 0; i < LayoutRoot.Children.Count; i++)
                {
                    LayoutRoot.Children[i].Visibility = System.Windows.Visibility.Visible;
                }
            }
        }
        //SoundON\OFF
        private void soundClick(object sender, RoutedEventArgs e)
        {
            // Flips the flag checked before every Play call and relabels the pressed button.
            soundOn = !soundOn;
            ((Button)sender).Content = soundOn ? "Sound: ON" : "Sound: OFF";
        }
        //remove menu
        private void resumeClick(object sender, RoutedEventArgs e)
        {
            // Removes the pause panel, which must still be the last child of LayoutRoot, and
            // clears paused so the next back press opens the menu again.
            paused = false;
            LayoutRoot.Children.RemoveAt(LayoutRoot.Children.Count - 1);
            for (int i = 0; i < LayoutRoot.Children.Count; i++)
            {
                LayoutRoot.Children[i].Visibility = System.Windows.Visibility.Visible;
            }
        }
        #endregion
    }
}
