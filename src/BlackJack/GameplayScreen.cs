/*
 * Runs one blackjack table as an XNA game screen. LoadContent builds every game object through
 * Initialize and then loads textures, fonts and audio, after which the screen manager calls
 * HandleInput, Update and Draw each frame. Update works as a frame-counted state machine:
 * dealNewHand deals the opening cards one every del frames, player actions move wTurn from
 * playerTurn to splitTurn or houseTurn, housePlays draws to 17, and pickWinners settles bets
 * through decideWinner. The counters hCnt, cCnt, pCnt and mCnt carry this timing between frames
 * and are cleared by resetData. In tutorial or trial mode, tutorialStuff runs first each frame,
 * and tCnt, advanced by handleA, picks the message and whether play goes on.
 */
#region Using Statements
using System;
using System.Threading;
using System.Linq;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Audio;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Content;
using System.IO;
#endregion

namespace BlackJack
{
    /// <summary>
    /// This screen implements the actual game logic.
    /// </summary>
    class GameplayScreen : GameScreen
    {
        #region Fields

        /// <summary>
        /// Which hand is acting. playerTurn and splitTurn take hits and stands from the player;
        /// houseTurn makes Update call housePlays every frame and makes Draw reveal the hole card
        /// and the house score.
        /// </summary>
        enum Turn
        {
            playerTurn,
            splitTurn,
            houseTurn
        }

        GraphicsDevice graphics;
        SpriteBatch spriteBatch;
        ContentManager content;
        AudioEngine audioEngine;
        SoundBank soundBank;
        WaveBank waveBank;
        /// <summary>
        /// Current turn. resetData sets it back to playerTurn; UpdateTurn, stand and passToHouse
        /// move it forward.
        /// </summary>
        Turn wTurn;

        Texture2D diamondT;
        Texture2D heartT;
        Texture2D clubT;
        Texture2D spadeT;
        Texture2D cardT;
        Texture2D cardBackT;
        Texture2D feltT;
        Texture2D probTableT;
        Texture2D blankTableRowT;
        Texture2D countTableRowT;
        Texture2D woodT;
        Texture2D grayT;

        Texture2D leftTriggerT;
        Texture2D rightTriggerT;
        Texture2D xButtonT;
        Texture2D yButtonT;
        Texture2D aButtonT;
        Texture2D bButtonT;
        Texture2D leftShoulderT;
        Texture2D rightShoulderT;

        SpriteFont cardF;
        SpriteFont messageF;
        SpriteFont dataF;
        SpriteFont moneyF;

        KeyboardState keyboardState = Keyboard.GetState();
        /// <summary>
        /// Previous-frame input states, compared with the current ones so that a held key or button
        /// acts only on the frame it goes down.
        /// </summary>
        KeyboardState prevKeyState = Keyboard.GetState();
        GamePadState prevGamePadState = GamePad.GetState(PlayerIndex.One);

        /// <summary>
        /// The hands at the table. split stays empty unless splitHands moves a card into it, and an
        /// empty split is how every method tells an unsplit round.
        /// </summary>
        Hand player;
        Hand split;
        Hand house;
        MoneyHandler money;
        /// <summary>
        /// prob holds the house's end-of-turn odds, seeded from the tables in loadProbTables;
        /// estPlayer holds the odds for the player's next card.
        /// </summary>
        EstProb prob;
        EstProb estPlayer;
        MultiDeck deck;
        MultiDeck nextDeck;
        Simulator sim;
        Banner bannerP;
        Banner bannerH;
        Banner bannerS;
        Banner banShuffle;
        Banner bannerO;
        MessageBanner mBanner;
        Random random;
        Timer timer;
        /// <summary>
        /// Screen positions for up to 12 cards per hand, filled in Initialize; Draw indexes them by
        /// card position in each hand.
        /// </summary>
        Vector2[] playerP;
        Vector2[] splitP;
        Vector2[] houseP;
        Vector2 posV;

        /// <summary>
        /// While true, Update calls dealNewHand each frame until the fourth opening card lands.
        /// </summary>
        bool newHand;
        /// <summary>
        /// Set by housePlays once the house stands; from then on Update calls pickWinners every
        /// frame.
        /// </summary>
        bool houseDone;
        bool trialOver;
        bool dOptions;  // a flag to display the list of options.
        bool inputActive;  // a flag to control user input
        /// <summary>
        /// Once set, handleA deals the next round instead of hitting, and the wager can be changed.
        /// </summary>
        bool winnerPicked;  // a flag to control display of winner

        /// <summary>
        /// hCnt is a frame counter shared by dealNewHand (delay between dealt cards), housePlays
        /// (delay between house draws) and pickWinners (delay before settling).
        /// </summary>
        int hCnt;
        /// <summary>
        /// cCnt is the step of the opening deal: 1 and 2 are house cards, 3 and 4 are player cards.
        /// </summary>
        int cCnt;
        /// <summary>
        /// mCnt counts frames of the shuffle pause in Update and is also cleared between rounds.
        /// </summary>
        int mCnt;
        /// <summary>
        /// pCnt counts frames of the delay in passToHouse.
        /// </summary>
        int pCnt;
        /// <summary>
        /// tCnt is the tutorial or trial step that tutorialStuff switches on; handleA moves it
        /// forward and caps it.
        /// </summary>
        int tCnt;
        /// <summary>
        /// del is the number of frames between dealt cards, for both the opening deal and house
        /// draws.
        /// </summary>
        int del;
        int nDecks;
        /// <summary>
        /// Entries 0 to 21 hold the chance of the active hand reaching that total on the next hit;
        /// entry 22 collects every bust outcome.
        /// </summary>
        double[] playerProb;
        Color textC;
        Color tableC;
        private bool isTutorial;
        /// <summary>
        /// Hands settled while in trial mode; more than 9 sets trialOver.
        /// </summary>
        private int playCount;
        private Vector2 messageP;

        #endregion //Fields

        #region Initialization

        /// <summary>
        /// Constructor.
        /// </summary>
        public GameplayScreen(bool t)
        {
            // Must be set before LoadContent runs Initialize, which reads it to choose the random
            // seed.
            isTutorial = t;
            TransitionOnTime = TimeSpan.FromSeconds(1.5);
            TransitionOffTime = TimeSpan.FromSeconds(0.5);
            
        }

        protected void Initialize()
        {
            // Eight decks, used by both MultiDeck shoes, both EstProb objects and the per-rank
            // totals in DrawCounts.
            nDecks = 8;
            playCount = 0;
            tCnt = 1;
            // Tutorial and trial use the fixed seed 1, so the random sequence given to the decks
            // repeats on every run; normal play seeds from the clock.
            if (isTutorial || Guide.IsTrialMode)
            {
                random = new Random(1);
            }
            else {
                random = new Random();
            }
            player =new Hand();
            house = new Hand();
            split = new Hand();
            // Both shoes share the one Random, so they draw from a single sequence.
            deck = new MultiDeck(nDecks, random);
            nextDeck = new MultiDeck(nDecks, random);
            money = new MoneyHandler();
            prob = new EstProb(nDecks);
            estPlayer = new EstProb(nDecks);
            timer = new Timer();
            trialOver = false;
            
            dOptions = false;
            posV = new Vector2(0, 0);
            // Each banner gets its own fixed rectangle: player, house, split, shuffle notice, the
            // tutorial message, and the overlay used for double down and insurance.
            Rectangle rec = new Rectangle(220, 330, 150, 75);
            bannerP = new Banner(content, rec);

            Rectangle recH = new Rectangle(220, 135, 150, 75);
            bannerH = new Banner(content, recH);
            Rectangle recS = new Rectangle(220, 415, 150, 75);
            bannerS = new Banner(content, recS);
            Rectangle recShuffle = new Rectangle(500, 625, 150, 75);
            banShuffle = new Banner(content, recShuffle);
            Rectangle recMBanner = new Rectangle(200, 115, 150, 75);
            mBanner = new MessageBanner(content, recMBanner);
            Rectangle recOBanner = new Rectangle(300, 200, 150, 75);
            bannerO = new Banner(content, recOBanner);

            sim = new Simulator(10000, deck, house, random);
            playerP = new Vector2[12];
            houseP = new Vector2[12];
            splitP = new Vector2[12];
            // Card spacing shrinks along a hand so long hands stay on the felt: 120 px for the
            // first four cards, 40 px for the next three, then 10 px. For example, playerP runs
            // 130, 250, 370, 490, then 530, 570, 610, then 620 up to 660 for slot 11.
            Vector2 change = new Vector2(120, 0);
            // Split cards sit 5 px right of and 70 px below the matching player slot, so split
            // slot 0 is at (135, 335).
            Vector2 splitOffset = new Vector2(5, 70);
            houseP[0] = new Vector2(130, 72);
            playerP[0] = new Vector2(130, 265);
            splitP[0] = new Vector2(130, 265);
            splitP[0] = splitP[0] + splitOffset;
            playerProb = new double[23];
            messageP = new Vector2(430, 450);
            // Must come after prob is created above, because it fills prob's ten tables.
            loadProbTables();
            
            for (int i = 1; i < 4; i++)
            {
                houseP[i] = houseP[i-1] + change;
                playerP[i] = playerP[i-1] + change;
                splitP[i] =  playerP[i] + splitOffset;
            }
            change.X = 40;
            for (int i = 4; i < 7; i++)
            {
                houseP[i] = houseP[i-1] + change;
                playerP[i] = playerP[i-1] + change;
                splitP[i] =  playerP[i] + splitOffset;
            }
            change.X = 10;
            for (int i = 7; i < 12; i++)
            {
                houseP[i] = houseP[i-1] + change;
                playerP[i] = playerP[i-1] + change;
                splitP[i] = playerP[i] + splitOffset;
            }
            
            // resetData sets newHand, so the first Update starts dealing straight away.
            resetData();
            inputActive = true;
            // The starting bankroll is 1000 and the wager 50.
            money.money = 1000;
            money.wager = 50;
            textC = Color.Yellow;
            tableC = Color.AntiqueWhite;
        }

        /// <summary>
        /// Prepares a fresh round. Initialize calls it, and so does handleA once a round has been
        /// settled. Clearing the hands, the turn and the frame counters lets Update restart at
        /// dealNewHand.
        /// </summary>
        protected void resetData()
        {
            wTurn = Turn.playerTurn;
            // With hCnt at 1 and cCnt at 0, dealNewHand deals its first card about 20 frames later
            // and moves cCnt to 1 on that first pass.
            hCnt = 1;
            cCnt = 0;
            mCnt = 0;
            pCnt = 0;
            del = 20;
            houseDone = false;
            newHand = true;
            winnerPicked = false;
            player.reset();
            split.reset();
            house.reset();
        }

        /// <summary>
        /// Load graphics content for the game.
        /// </summary>
        public override void LoadContent()
        {
            // The content manager is made only once and reused if content is loaded again.
            if (content == null)
            {
                content = new ContentManager(ScreenManager.Game.Services, "Content");
            }
            // Initialize must run after content exists, because the banners it builds take the
            // content manager, and before the textures, since it also reads the probability files.
            Initialize();
            spriteBatch = ScreenManager.SpriteBatch;
            graphics = ScreenManager.GraphicsDevice;
            diamondT = content.Load<Texture2D>(@"Sprites\diamond");
            heartT = content.Load<Texture2D>(@"Sprites\heart");
            spadeT = content.Load<Texture2D>(@"Sprites\spade");
            clubT = content.Load<Texture2D>(@"Sprites\club");
            cardT = content.Load<Texture2D>(@"Sprites\Card");
            cardBackT = content.Load<Texture2D>(@"Sprites\CardBack");
            feltT = content.Load<Texture2D>(@"Sprites\greenFelt");
            probTableT = content.Load<Texture2D>(@"Sprites\ProbTable");
            blankTableRowT = content.Load<Texture2D>(@"Sprites\BlankTable");
            countTableRowT = content.Load<Texture2D>(@"Sprites\CountTable");
            woodT = content.Load<Texture2D>(@"Sprites\wood");
            grayT = content.Load<Texture2D>(@"Sprites\gray");

            leftTriggerT = content.Load<Texture2D>(@"Sprites\LeftTriggerButton");
            rightTriggerT = content.Load<Texture2D>(@"Sprites\RightTriggerButton");
            aButtonT = content.Load<Texture2D>(@"Sprites\AButton");
            bButtonT = content.Load<Texture2D>(@"Sprites\BButton");
            xButtonT = content.Load<Texture2D>(@"Sprites\XButton");
            yButtonT = content.Load<Texture2D>(@"Sprites\YButton");
            leftShoulderT = content.Load<Texture2D>(@"Sprites\LeftShoulder");
            rightShoulderT = content.Load<Texture2D>(@"Sprites\RightShoulder");

            cardF = content.Load<SpriteFont>(@"Font\CardFont");
            messageF = content.Load<SpriteFont>(@"Font\MessageFont");
            dataF = content.Load<SpriteFont>(@"Font\DataFont");
            moneyF = content.Load<SpriteFont>(@"Font\MoneyFont");

            // Audio comes from XACT project files by path rather than through the content manager,
            // so UnloadContent disposes it separately.
            audioEngine = new AudioEngine(@"Content\Audio\blackjackAudio.xgs");
            waveBank = new WaveBank(audioEngine, @"Content\Audio\Wave Bank.xwb");
            soundBank = new SoundBank(audioEngine, @"Content\Audio\Sound Bank.xsb");            

        }

        #endregion //Initialization

        #region Unload

        /// <summary>
        /// Unload graphics content used by the game.
        /// </summary>
        public override void UnloadContent()
        {
            // The content manager frees the textures and fonts it loaded. The audio objects are
            // disposed by hand, the banks before the engine they were made from.
            content.Unload();
            soundBank.Dispose();
            waveBank.Dispose();
            audioEngine.Dispose();
        }

        /// <summary>
        /// Handles the A button or H key. In tutorial or trial mode a press first closes any open
        /// message and moves tCnt on. Otherwise it hits during a round, or starts a new round once
        /// the winner is shown. Last, it keeps tCnt within the steps the current mode allows.
        /// </summary>
        public void handleA()
        {
            // Makes sure a press that closes a message does not also hit or deal.
            bool bannerClosed = false;
            if ( isTutorial || Guide.IsTrialMode)
            {
                if (mBanner.active)
                {
                    // At step 2 the cards are dealt behind the message, and the press is ignored
                    // until the opening deal is complete.
                    if (newHand && tCnt == 2)
                    {
                        return;
                    }
                    else
                    {
                        mBanner.deactivate();
                        tCnt++;
                        bannerClosed = true;
                    }
                }
            }

            if (inputActive && !bannerClosed)
            {
                if (!winnerPicked)
                {
                    // Before every hit the house hand is rescored. If the house has blackjack the
                    // turn goes straight to the house with no delay, and no card is dealt.
                    house.CalcScore();
                    if (house.blackJack)
                    {
                        passToHouse(true);
                    }
                    else
                    {
                        playerPlays();
                    }
                }
                else
                {
                    // Clears all banners and the per-round money state, then resetData sets
                    // newHand so Update deals a fresh round.
                    mCnt = 0;
                    bannerP.deactivate();
                    bannerH.deactivate();
                    bannerS.deactivate();
                    mBanner.deactivate();
                    money.reset();
                    resetData();
                }
            }

            // In trial mode, once step 9 is reached the step is held at 9 while hands are played.
            // After the tenth settled hand sets trialOver, the next press sets step 10, which
            // shows the closing message. Guide.ShowMarketplace is called only when a gamer is
            // signed in to Live with purchase privileges.
            if (Guide.IsTrialMode && tCnt >= 9)
            {
                if (trialOver)
                {
                    bool allowMarketplace = true;
                    SignedInGamer gamer = Gamer.SignedInGamers[ControllingPlayer.Value];

                    if (gamer == null)
                        allowMarketplace = false;
                    else if (!gamer.IsSignedInToLive)
                        allowMarketplace = false;
                    else if (!gamer.Privileges.AllowPurchaseContent)
                        allowMarketplace = false;

                    if (allowMarketplace==true)
                    {

                        Guide.ShowMarketplace(ControllingPlayer.Value);
                        tCnt = 10;  // if user exits without purchase return back to main menu.
                    }
                    else
                    {
                        tCnt = 10;
                    }
                }
                else
                    tCnt = 9;
            }
            else if (isTutorial)
            {
                // The tutorial is held at step 8, the end-of-tutorial message box.
                if (tCnt >= 8)
                {
                    tCnt = 8;
                }
            }
        }

        #endregion //Unload

        #region HandleInput

        /// <summary>
        /// Handles keyboard and gamepad input for the game. Pauses the game when
        /// the pause button is pressed or the gamepad is disconnected.
        /// </summary>
        public override void HandleInput(InputState input)
        {
            // Only the controlling player's keyboard and gamepad are read; each action fires on
            // the frame its key or button goes down.
            if (input == null)
                throw new ArgumentNullException("input");

            // Look up inputs for the active player profile.
            int i = (int)ControllingPlayer.Value;

            KeyboardState keyState = input.CurrentKeyboardStates[i];
            GamePadState gamePadState = input.CurrentGamePadStates[i];

            // Losing a pad that was connected counts the same as the pause button.
            bool gamePadDisconnected = !gamePadState.IsConnected &&
                                       input.GamePadWasConnected[i];

            if (input.IsPauseGame(ControllingPlayer) || gamePadDisconnected)
            {
                ScreenManager.AddScreen(new PauseMenuScreen(), ControllingPlayer);
            }
            else
            {
                // Cleared every frame and set again only while O or the left trigger is held, so
                // the options panel shows only while held.
                dOptions = false;

                // H is not gated by inputActive, because handleA checks that itself and must still
                // close tutorial messages while input is off.
                if (keyState.IsKeyDown(Keys.H) && prevKeyState.IsKeyUp(Keys.H))
                {
                    handleA();
                }
                if (keyState.IsKeyDown(Keys.D) && prevKeyState.IsKeyUp(Keys.D) && inputActive)
                {
                    doubleDown();
                }
                if (keyState.IsKeyDown(Keys.S) && prevKeyState.IsKeyUp(Keys.S) && inputActive)
                {
                    stand();
                }
                if (keyState.IsKeyDown(Keys.P) && prevKeyState.IsKeyUp(Keys.P) && inputActive)
                {
                    splitHands();
                }
                if (keyState.IsKeyDown(Keys.I) && prevKeyState.IsKeyUp(Keys.I) && inputActive)
                {
                    insure();
                }
                if (keyState.IsKeyDown(Keys.O) && inputActive)
                {
                    dOptions = true;
                }
                // The wager can change only between rounds, after the winner has been picked.
                if (keyState.IsKeyDown(Keys.Left) && prevKeyState.IsKeyUp(Keys.Left) && inputActive && winnerPicked)
                {
                    money.decreaseWager();
                }
                if (keyState.IsKeyDown(Keys.Right) && prevKeyState.IsKeyUp(Keys.Right) && inputActive && winnerPicked)
                {
                    money.increaseWager();
                }
                // Whenever input is active and that card is still in the shoe, C swaps the house's
                // face-up card for deck.pull(0, 0) and scores the hand again.
                if (keyState.IsKeyDown(Keys.C) && prevKeyState.IsKeyUp(Keys.C) && inputActive && !deck.decks[0].used[0])
                {
                    house.cards.RemoveAt(1);
                    house.cards.Add(deck.pull(0, 0));
                    house.CalcScore();
                }


                // The gamepad mirrors the keyboard: A hits or deals, B stands, Y splits, X doubles
                // down, the right trigger insures and the left trigger shows options.
                if (gamePadState.Buttons.A == ButtonState.Pressed && prevGamePadState.Buttons.A == ButtonState.Released)
                {
                    handleA();
                }

                if (gamePadState.Buttons.B == ButtonState.Pressed && prevGamePadState.Buttons.B == ButtonState.Released && inputActive)
                {
                    stand();
                }
                if (gamePadState.Buttons.Y == ButtonState.Pressed && prevGamePadState.Buttons.Y == ButtonState.Released && inputActive)
                {
                    splitHands();
                }
                if (gamePadState.Buttons.X == ButtonState.Pressed && prevGamePadState.Buttons.X == ButtonState.Released && inputActive)
                {
                    doubleDown();
                }
                // A trigger counts as pressed when it crosses 0.25 from below, which gives the
                // analog trigger the same one-shot behaviour as a button.
                if (gamePadState.Triggers.Right > .25 && prevGamePadState.Triggers.Right < .25 && inputActive)
                {
                    insure();
                }
                if (gamePadState.Triggers.Left > .25 && inputActive)
                {
                    dOptions = true;
                }
                if (gamePadState.Buttons.LeftShoulder == ButtonState.Pressed && prevGamePadState.Buttons.LeftShoulder == ButtonState.Released && inputActive && winnerPicked)
                {
                    money.decreaseWager();
                }
                if (gamePadState.Buttons.RightShoulder == ButtonState.Pressed && prevGamePadState.Buttons.RightShoulder == ButtonState.Released && inputActive && winnerPicked)
                {
                    money.increaseWager();
                }

                // Saved only on the unpaused path, for the next frame's edge tests.
                prevKeyState = keyState;
                prevGamePadState = gamePadState;
            }
        }

        #endregion //HandleInput

        #region Update and Draw

        /// <summary>
        /// Updates the state of the game. This method checks whether another screen
        /// has focus, so the game will stop updating when the pause menu is active,
        /// or if you tab away to a different application.
        /// </summary>
        public override void Update(GameTime gameTime, bool otherScreenHasFocus, bool coveredByOtherScreen)
        {
            // The base class handles screen transitions; game logic stops below whenever another
            // screen has focus.
            base.Update(gameTime, otherScreenHasFocus, coveredByOtherScreen);

            if (otherScreenHasFocus)
                return;

            // tutorialStuff decides each frame whether the table runs. A true result freezes
            // dealing, house play and turn changes while a message is shown.
            if (isTutorial || Guide.IsTrialMode)
            {
                bool skip = tutorialStuff();
                if (skip==true)
                {
                    return;
                } 
            }

            // Banners are updated every frame. dealCard will not deal while the banShuffle or
            // bannerO timer is at zero or above.
            bannerP.update();
            bannerH.update();
            bannerS.update();
            banShuffle.update();
            bannerO.update();
            // These steps run in a fixed order each frame and share hCnt: settling, house play,
            // the opening deal, the shuffle pause and the turn check.
            if (houseDone)
            {
                pickWinners();
            }
            if (wTurn == Turn.houseTurn)
            {
                housePlays();
            }
            if (newHand)
            {
                dealNewHand();
            }
            // After a draw sets the shuffle flag, mCnt counts 50 frames, then the flag is cleared
            // and the shuffle sound plays once.
            if (deck.shuffleF)
            {
                if (mCnt < 50)
                {
                    mCnt++;
                }
                else
                {
                    deck.shuffleF = false;
                    mCnt = 0;
                    soundBank.PlayCue("Shuffle1");
                }
            }
            // After a double down, this deals the single extra card. dealCard returns false while
            // the 40-frame "Double Down" banner runs, so it retries each frame until the hand
            // holds three cards; UpdateTurn then ends the hand.
            if (money.doubled && player.cards.Count < 3)
            {
                playerPlays();
            }
            // Runs every frame so that busts, blackjacks, split aces and finished double downs
            // move the turn without further input.
            UpdateTurn();

        }
        /// <summary>
        /// This is a bunch of code that gets run once per frame when an option on the MessageBanner
        /// is on the screen.
        /// 
        /// tCnt indicates the number of times the "A" button has been pushed while in Tutorial or trial mode.
        /// </summary>
        /// <returns>true if the rest of the update code should be skipped.</returns>
        public bool tutorialStuff()
        {
            // Input is switched off every frame in these modes. Only step 9 turns it back on, so
            // during the other steps play advances only through handleA closing messages.
            bool ret = true;
            inputActive = false;
            switch (tCnt)
            {
                case (1):

                    // Step 1 returns true, so nothing is dealt until the welcome message is
                    // closed.
                    if (!mBanner.active)
                    {
                        mBanner.activate(" Welcome to Blackjack Card Counter. \n\nYou have heard the stories about people going to Vegas, counting cards,\ntaking down \"the man\", and getting rich. You have always wanted to try, \nbut you can't keep dozens of numbers and probability tables in your head.\n\nNow's your chance. Your Xbox 360 will take care of the details of keeping \ntrack of the cards and sorting thru the tens of thousands of possible hands \nto calculate the odds. You  are free to mastermind the strategy. \n\nCan you achieve simulated riches? \n");
                    }
 
                    break;
                case (2):
                    // Step 2 lets Update run, so the opening cards are dealt behind this message.
                    ret = false;
                    mBanner.shift.X = 500;
                    mBanner.activate("The green area is where the cards are played. \nThe standard rules apply. You can split, \ndouble down take insurance and of course \nhit or stand.");
                    break;
                case (3):
                    // Steps 3 to 7 freeze the table again. Each one moves the message with shift
                    // and sets squareR to frame the part of the screen being described.
                    mBanner.shift.X = 100;
                    mBanner.shift.Y = 400;
                    mBanner.activate("Pull the Left Trigger at any time to see \nthe options currently available to you.");
                    mBanner.drawSquare = true;
                    mBanner.squareR = new Rectangle(80,605,180,50);
                    break;
                case (4):
                    mBanner.shift.X = 0;
                    mBanner.shift.Y = 150;
                    mBanner.activate("The current card count is displayed here. This game uses an 8 deck shoe, so\nthere are 32 cards of each rank. The 10, J, Q, and K are all counted under\nthe \"10\" heading because they all have a game value of 10. The \"Left\" row\nshows the number of cards remaining in the deck, while the \"Used\"  row \nshows the number that have already been played.");
                    mBanner.drawSquare = true;
                    mBanner.squareR = new Rectangle(255, 540, 625, 110);
                    break;
                case (5):
                    mBanner.shift.X = 180;
                    mBanner.shift.Y = 0;
                    mBanner.activate("The probabilities calculated using the \ncurrent card count are on the right.");
                    mBanner.drawSquare = true;
                    mBanner.squareR = new Rectangle(875,55,330,605);
                    break;
                case (6):
                    mBanner.shift.X = 190;
                    mBanner.shift.Y = 0;
                    mBanner.activate("The \"House Probabilities\" section is \non the top. The \"==\" column displays \nthe odds that the House will have \na hand of \"val\" at the end of its\nturn. The \">=\" is the probability\nthat the House will have a hand of\n\"val\" or greater without going Bust.");
                    mBanner.drawSquare = true;
                    mBanner.squareR = new Rectangle(875, 55, 330,245);
                    break;
                case (7):
                    mBanner.shift.X = 190;
                    mBanner.shift.Y = 200;
                    mBanner.activate("The \"Player Probabilities\" has similiar\ninformation, however, the probabilities \nare telling you the odds of what will \nhappen for your next \"Hit.\"");
                    mBanner.drawSquare = true;
                    mBanner.squareR = new Rectangle(875, 300, 330, 355);
                    break;
                case (8):
                    // In trial mode this step lets the table run behind the notice. In tutorial
                    // mode it opens the closing message box, whose Accepted handler returns to the
                    // main menu.
                    if (Guide.IsTrialMode)
                    {
                        mBanner.shift.X = 190;
                        mBanner.shift.Y = 200;
                        mBanner.drawSquare = false;
                        mBanner.activate("You are playing the trial game.\nYou can play 10 free hands, but\nthen you'll have to ante up 80\nMicrosoft points to continue.");
                        ret = false;
                    }
                    else if (isTutorial)
                    {
                        OkMessageBoxScreen confirmQuitMessageBox =
                            new OkMessageBoxScreen("That's it for the tutorial.\nGo out there and break the bank.");

                        confirmQuitMessageBox.Accepted += ConfirmQuitMessageBoxAccepted;

                        ScreenManager.AddScreen(confirmQuitMessageBox, ControllingPlayer);
                    }
                    break;
                case (9):
                    // Step 9 is normal play: input is on and Update runs fully.
                    inputActive = true;
                    ret = false;
                    break;
                case (10):
                    mBanner.shift.X = 190;
                    mBanner.shift.Y = 200;
                    mBanner.drawSquare = false;
                    // Step 10 is the final message; drawExit is set on the banner for this message
                    // only.
                    mBanner.drawExit = true;
                    if (Guide.IsTrialMode)
                    {
                        mBanner.activate("Thanks for playing. You can unlock the\n full game from the Main Menu if you wish\n to play more.");
                    }
                    else
                    {
                        mBanner.activate("That's it for the tutorial.\nGo out there and break the bank."); 
                    }
                    break;
            }
            return ret;
        }

        /// <summary>
        /// Accepting the box loads the background and main menu screens through LoadingScreen,
        /// leaving the game.
        /// </summary>
        private void ConfirmQuitMessageBoxAccepted(object sender, PlayerIndexEventArgs e)
        {
            LoadingScreen.Load(ScreenManager, false, null, new BackgroundScreen(),
                                                   new MainMenuScreen());
        }

        /// <summary>
        /// This checks to see if the player has busted.  If items are in the split hand, that hand must bust as well.
        /// </summary>
        /// <returns>True if the player(s) have busted.</returns>
        public bool playersBust()
        {
            bool ret = false;
            if (split.cards.Count == 0)
            {
                ret = player.bust;
            }
            else
            {
                if (player.bust && split.bust)
                {
                    ret = true;
                }
            }
            return ret;
        }
        /// <summary>
        /// This will deal a card to a given hand.  The card will always come from the main deck.
        /// </summary>
        /// <param name="h"></param>
        /// <param name="t"></param>
        /// <returns></returns>
        protected bool dealCard(Hand h, bool t)
        {
            // Returns false and deals nothing while the shuffle or overlay banner timer is
            // running. dealNewHand and Update's double-down path retry on later frames.
            bool ret = false;
            if (banShuffle.timer >= 0)
            {
                return ret;
            }
            if (bannerO.timer >= 0)
            {
                return ret;
            }
            
            // t goes straight to deck.pick; every card is dealt with true except the house's first
            // card in the opening deal.
            h.Add(deck.pick(t));
            soundBank.PlayCue("DealCard");
            // Rescoring at once keeps bust and blackJack current for UpdateTurn and the banners.
            h.CalcScore();
            ret = true;
            // If this draw set the shoe's shuffle flag, the "Shuffling" banner is shown for 50
            // frames. That also stops further deals until it runs out, and Update clears the flag
            // about the same 50 frames later.
            if (deck.shuffleF)
            {
                banShuffle.activate("Shuffling");
                banShuffle.setTimer(50);
            }
       
            return ret;
        }
        /// <summary>
        /// This is the house's turn.  It checks to see if the cards are 
        /// below 17 and pulls until the house busts or goes over 17.
        /// </summary>
        protected void housePlays()
        {
            // The last step of the deal leaves hCnt at 0 until the house's turn, so this plays the
            // card sound once, when the turn first passes to the house with its two cards.
            if (house.cards.Count == 2 && hCnt == 0)
            {
                soundBank.PlayCue("DealCard");
            }
            hCnt++;
            // Each house draw waits del frames. The house stands on any 17 or more, soft or hard,
            // and houseDone starts the winner check.
            if (hCnt > del)
            {
                // Example: holding 10 and 6 (16), the house draws; a 5 makes 21, and the next
                // pass, del frames later, sets houseDone. If dealCard is blocked by a banner, hCnt
                // is still reset, so the draw is tried again after another del frames.
                if (house.score < 17)
                {
                    dealCard(house, true);
                    hCnt = 0;
                    // The bust banner is set here at the draw, before pickWinners replaces the
                    // banners with results.
                    if (house.score > 21)
                    {
                        bannerH.activate("Bust");
                    }
                }
                else
                {
                    houseDone = true;
                }
                house.CalcScore();
                if (house.blackJack)
                {
                    bannerH.displayBlackjack();
                }
            }
        }
        /// <summary>
        /// This method will deal a card to the appropriate player then recalculate
        /// the player's score.  Then it recalculates the probabilities for the house
        /// and the player.  If the player is not bust or at blackjack it updates the turn to
        /// check if the player must be passed to the next hand or the house.
        /// </summary>
        protected void playerPlays()
        {
            // Hits go only to the hand whose turn it is; during the house's turn a hit does
            // nothing.
            if (wTurn == Turn.playerTurn)
            {
                dealCard(player, true);
                // Both probability tables are recomputed after every hit, so they reflect the card
                // just taken from the shoe.
                estHouseProbabilities();
                estPlayerProbabalities();
                player.CalcScore();
                // A two-card blackjack can appear here only after a split, when a hand holding one
                // card takes its first hit.
                if (player.cards.Count == 2 && player.blackJack)
                {
                    bannerP.displayBlackjack();
                }
                if (player.bust)
                {
                    bannerP.activate("Bust");
                }
            }else if(wTurn== Turn.splitTurn)
            {
                dealCard(split, true);
                estHouseProbabilities();
                estPlayerProbabalities();
                split.CalcScore();
                if (split.cards.Count == 2 && split.blackJack)
                {
                    bannerS.displayBlackjack();                    
                }
                if (split.bust)
                {
                    bannerS.activate("Bust");
                }
            }
        }
        /// <summary>
        /// checks if player is busted or blackjack.  If so checks to see if player has a 
        /// split hand and need to pass to it.  Otherwise will switch to the houses turn.
        /// </summary>
        protected void UpdateTurn()
        {
            // Nothing to decide once the house is playing; housePlays and pickWinners take over.
            if (wTurn == Turn.houseTurn)
            {
                return;
            }
            bool aP=false, aS=false;
            // A split hand that starts with an ace gets just one more card. Once it holds two, its
            // turn ends, and blackjack is switched off so an ace and a ten count as 21 rather than
            // blackjack.
            if (split.cards.Count > 0)
            {
                if (player.cards[0].value == 1 && player.cards.Count == 2)
                {
                    aP = true;
                    player.disableBlackJack = true;
                }
                if (split.cards[0].value == 1 && split.cards.Count == 2)
                {
                    aS = true;
                    split.disableBlackJack = true;
                }
            }
            // When the player hand is finished, play moves to the split hand if there is one.
            // Otherwise passToHouse is called again each frame until its delay runs out.
            if (player.bust || player.blackJack || aP)
            {
                if (split.cards.Count > 0)
                {
                    wTurn = Turn.splitTurn;
                }
                else
                {
                    passToHouse(false);
                    inputActive = false;
                }
            }
            // A finished split hand always ends the player's turns, because it is the second hand
            // played.
            if (split.bust || split.blackJack || aS)
            {
                inputActive = false;
                passToHouse(false);
            }
            // A doubled hand takes exactly one card, so three cards ends it.
            if (player.cards.Count >2 && money.doubled)
            {
                passToHouse(false);
                inputActive = false;
            }
        }
        /// <summary>
        /// This will switch the turn to the house after a delay of about 70 frames.
        /// </summary>
        /// <param name="now"></param>
        protected void passToHouse(bool now)
        {
            // Each call without now counts one frame. Because UpdateTurn calls it every frame, the
            // turn changes on the 71st call, after pCnt has gone from 0 to 70. now is used when
            // the house has blackjack.
            if (pCnt < 70 && !now)
            {
                pCnt++;
                return;
            }
            wTurn = Turn.houseTurn;
            pCnt = 0;

        }
        /// <summary>
        /// Pass on playing the rest of the hand.  In split play it moves the player to the split hand.
        /// In regular play it goes to the house's turn.
        /// </summary>
        protected void stand()
        {
            // A split hand holding one card means the split hand has not been played yet, so
            // standing on the first hand moves to it. Any other stand passes to the house with no
            // delay.
            if (wTurn == Turn.playerTurn && split.cards.Count == 1)
            {
                wTurn = Turn.splitTurn;
                estPlayerProbabalities();
            }
            else
            {
                wTurn = Turn.houseTurn;
            }
        }
        protected void doubleDown()
        {
            // Doubling is allowed only on the first two cards of an unsplit, uninsured hand during
            // the player's turn.
            if (player.cards.Count == 2 && split.cards.Count == 0 && !money.insured && wTurn == Turn.playerTurn)
            {
                // If the house already has blackjack, the round goes straight to the house and the
                // wager is not doubled.
                house.CalcScore();
                if (house.blackJack)
                {
                    passToHouse(true);
                    return;
                }
                money.doubleDown();
                bannerO.activate("Double Down");
                bannerO.setTimer(40);
                // Input stays off and the 40-frame banner blocks dealCard. Update deals the one
                // extra card once the banner ends.
                inputActive = false;
            }
        }
        /// <summary>
        /// This will take insurance against the house getting a blackjack.  We chose to make
        /// the game play after all the cards in the hand are dealt.
        /// </summary>
        public void insure()
        {
             // house.cards[1] is the face-up card, since cards[0] is the hole card dealt first.
             // Insurance is offered only when the up card has value 1, on the player's untouched
             // two-card hand.
             if (split.cards.Count == 0 && player.cards.Count == 2 && house.cards[1].value == 1 && !money.insured && wTurn == Turn.playerTurn)
             {
                money.insure();
                bannerO.activate("Insured");
                bannerO.setTimer(40);
                // If the house has blackjack the round ends at once; decideWinner later settles
                // insurance through checkInsurance.
                house.CalcScore();
                if (house.blackJack)
                {
                    passToHouse(true);
                }
             }
        }
        /// <summary>
        /// This method will split the hand and pass to the split hand when the player and the
        /// hand have the same value. Numbers above 10 are treated as 10.
        /// </summary>
        protected void splitHands()
        {
            // Splitting needs the opening two cards, no earlier split, and the player's turn. A
            // house blackjack ends the round instead.
            if (player.cards.Count == 2 && split.cards.Count == 0 && wTurn == Turn.playerTurn)
            {
                house.CalcScore();
                if (house.blackJack)
                {
                    passToHouse(true);
                    return;
                }
                
                int val1 = player.cards[0].value;
                // Values above 10 count as 10, so for example a 10 and a card of value 12 can be
                // split.
                if (val1 > 10)
                {
                    val1 = 10;
                }
                int val2 = player.cards[1].value;
                if (val2 > 10)
                {
                    val2 = 10;
                }
                if (val1 == val2)
                {
                    // Split aces lose blackjack on both hands, and UpdateTurn then limits each to
                    // one more card.
                    if (val1 == 1)
                    {
                        player.disableBlackJack = true;
                        split.disableBlackJack = true;
                    }
                    // The second card moves to the split hand, leaving one card in each. That
                    // single-card split hand is the signal stand uses to move on.
                    split.Add(player.cards[1]);
                    player.cards.RemoveAt(1);
                    player.CalcScore();
                    split.CalcScore();
                    bannerP.splitUp();
                    bannerS.splitDown();
                    estPlayerProbabalities();
                }
            }
        }
        /// <summary>
        /// This will call the EstProb class to calculate the current table
        /// of the results of the probability for the house.
        /// </summary>
        protected void estHouseProbabilities()
        {
            // The face-up card at index 1 drives the estimate, so nothing is computed until the
            // house holds two cards.
            if (house.cards.Count < 2)
            {
                return;
            }

            int h = house.cards[1].value;
            if (h > 10)
            {
                h = 10;
            }
            prob.reset(h, deck, house);
            prob.clearProb();
            // calcOdds takes the up card's value minus 1, matching the table slots 0 to 9 that
            // loadProbTables fills from files 1 to 10.
            prob.calcOdds(h - 1);
        }
        /// <summary>
        /// Reads in the 10 tables of probabilities for the sub-scores of the house
        /// </summary>
        protected void loadProbTables()
        {
            // Reads Content/BJ_1.txt to BJ_10.txt into prob table slots 0 to 9; File.OpenText
            // throws if any file is missing. Each reader is closed before the next opens.
            for (int i = 1; i < 11; i++)
            {
                String fName = "Content/BJ_" + i + ".txt";
                using (StreamReader f = File.OpenText(fName))
                {
                    prob.readFile(f, i - 1);
                }
            }
        }

        /// <summary>
        /// This calls the EstProb class to calculate the probabilities of the players
        /// next card.
        /// </summary>

        protected void estPlayerProbabalities()
        {
            // estPlayer.prob is indexed by rank 1 to 10 and gives the chance of that rank being
            // the next card from the current shoe.
            estPlayer.calcNextCardProb(deck);
            // All totals are cleared first, because the same array is reused for every estimate.
            for (int i = 0; i < 23; i++)
            {
                playerProb[i] = 0; 
            }
            
            // Ranks run from 1 (ace) to 10, where 10 also covers the face cards. tempAdd gives the
            // total this hand would have after that rank, without adding the card.
            for (int i = 1; i < 11; i++)
            {
                double val = estPlayer.prob[i];
                if (val > 0)
                {
                    int play;
                    // The player hand is used on the player's turn; any other turn uses the split
                    // hand.
                    if (wTurn == Turn.playerTurn)
                    {
                        play = player.tempAdd(i);
                    }
                    else
                    {
                        play = split.tempAdd(i);
                    }
                    // Example: a hand at 15 with a 10-rank chance of 0.30 has tempAdd(10) of 25,
                    // so 0.30 goes into the bust entry 22.
                    if (play > 21)
                    {
                        playerProb[22] += val;
                    }
                    else
                    {
                        playerProb[play] += val;
                    }
                }
            }
            player.CalcScore();
        }
        /// <summary>
        /// This displays the new cards on the table.
        /// </summary>
        protected void dealNewHand()
        {
            // Called every frame while newHand is set; one card is dealt each time hCnt passes
            // del, so about 20 frames apart.
            hCnt++;
            inputActive = false;
            bool added = false;
            if (hCnt > del)
            {
                // resetData leaves cCnt at 0, and it becomes 1 on the first pass, so the deal runs
                // through cases 1 to 4.
                if (cCnt == 0)
                {
                    cCnt++;
                }
                switch (cCnt)
                {
                    case (1):
                        // The hole card is dealt with false, which keeps it out of the count until
                        // decideWinner counts house.cards[0] at the end of the hand.
                        added = dealCard(house, false);
                        break;
                    case (2):
                        added = dealCard(house, true);
                        break;
                    case (3):
                        added = dealCard(player, true);
                        break;
                    case (4):
                        added = dealCard(player, true);
                        if (player.blackJack)
                        {
                            bannerP.displayBlackjack();
                        }
                        // The deal finishes only once the fourth card is actually dealt; then the
                        // player's odds are shown and input is opened.
                        if (added)
                        {
                            estPlayerProbabalities();
                            newHand = false;
                            inputActive = true;
                        }
                        break;
                }
                // When a banner blocked the card, cCnt does not advance, and the same card is
                // tried again after another del frames because hCnt is reset either way.
                if (added)
                {
                    estHouseProbabilities();
                    cCnt++;
                }
                hCnt = 0;
            }
        }
        /// <summary>
        /// This will delay for about 2 seconds after the House has finished and then
        /// call decideWinner for the player and the split hand.
        /// </summary>
        protected void pickWinners()
        {
            // hCnt runs up to 120 before settling. Past 100, the player and split banners are
            // cleared so the results can take their place.
            if (hCnt < 120)
            {
                hCnt++;
                if (hCnt > 100)
                {
                    bannerP.deactivate();
                    bannerS.deactivate();
                }
                return;
            }
            // Settlement happens once a round; after that nothing changes until handleA resets the
            // round.
            if (winnerPicked)
            {
                return;
            }
            if (split.cards.Count > 0)
            {
                if (houseDone || (split.bust && player.bust))
                {
                    // The banners are restored to their split positions before results are drawn
                    // on them.
                    bannerP.splitUp();
                    bannerS.splitDown();
                    decideWinner(player, bannerP);
                    decideWinner(split, bannerS);
                    winnerPicked = true;
                    // Input is reopened so A deals the next round and the wager can be changed.
                    inputActive = true;
                }
            }
            else
            {
                if (houseDone || player.bust)
                {
                    decideWinner(player, bannerP);
                    winnerPicked = true;
                    inputActive = true;
                }
            } 
            
        }
        /// <summary>
        /// This will take the results and calculate who won and lost.  It also displays the correct
        /// message in the banners.
        /// </summary>
        protected void decideWinner(Hand h, Banner b)
        {
            // The order of checks matters. Blackjacks are compared first, then a player bust loses
            // even if the house also busts. Examples: player 19 against house 22 wins; 18 against
            // 18 pushes; 22 against 25 loses.
            if (house.blackJack && h.blackJack)
            {
                b.displayPush();
            }
            else if (h.blackJack)
            {
                b.displayWin();
                money.winBlackjack();
            }
            else if (house.blackJack)
            {
                b.displayLose();
                money.lose();
            }
            else if (h.bust)
            {
                b.displayLose();
                money.lose();
            }
            else if (house.score < 22 && house.score > h.score)
            {
                b.displayLose();
                money.lose();
            }
            else if (h.score > house.score || house.score > 21)
            {
                b.displayWin();
                money.win();
            }
            else
            {
                b.displayPush();
            }

            // checkInsurance gives 1 when insurance is paid, 2 when it is lost and 0 when none was
            // taken.
            int ins = money.checkInsurance(house.blackJack);
            if (ins == 1) //won
            {
                bannerO.activate("Insurance Paid");
                bannerO.setTimer(120);
            }else if (ins == 2)
            {
                bannerO.activate("Insurance Lost");
                bannerO.setTimer(120);
            }
            // The hole card is added to the count at the end of the hand, if not already counted,
            // so the Used and Left rows then include it.
            if (!house.cards[0].counted && !deck.holeCardActive)
            {
                deck.CountCard(house.cards[0]);
            }
            // This runs once per hand settled, so a split round counts two hands toward the trial
            // limit.
            if (Guide.IsTrialMode)
            {
                playCount++;
            }
            // trialOver is set after the tenth settled hand; handleA then moves to the closing
            // step on the next press.
            if (playCount > 9)
            {
                trialOver = true;
            }
            // Split-ace blackjack suppression lasts for one round only.
            player.disableBlackJack = false;
            split.disableBlackJack = false;
        }

        /// <summary>
        /// Lets the game screen draw itself.
        /// This is the meat of the game and uses a lot of the calculating methods.
        /// </summary>
        public override void Draw(GameTime gameTime)
        {
            // Everything is drawn in one sprite batch, in layers: wood background, a gray felt
            // shadow, then the felt.
            spriteBatch.Begin();
            Rectangle screenRect = new Rectangle(0,0,1280,720);
            spriteBatch.Draw(woodT, screenRect, Color.White);
            screenRect = new Rectangle(0,0,850, 540);
            spriteBatch.Draw(feltT, screenRect, Color.Gray);
            screenRect = new Rectangle(0, 0, 840, 530);
            spriteBatch.Draw(feltT, screenRect, Color.White);
            
            if(player.cards.Count>0)
            {
                Vector2 pPoint = new Vector2(100,325);
                spriteBatch.DrawString(cardF, player.score.ToString(),pPoint,textC);
            }
            if (split.cards.Count > 0)
            {
                Vector2 pPoint = new Vector2(110, 450);
                // The split score is recalculated before drawing so the shown value is current.
                split.CalcScore();
                spriteBatch.DrawString(cardF, split.score.ToString(), pPoint, textC);
            }
            // The house score is shown only on the house's turn, so it never reveals the hole
            // card.
            if (wTurn == Turn.houseTurn)
            {
                Vector2 pPoint = new Vector2(100, 115);
                spriteBatch.DrawString(cardF, house.score.ToString(), pPoint, textC);
            }
            Vector2 cashP = new Vector2(100,540);
            // With C and a precision of 0 (the digits parse as zero), 1000 shows as whole units
            // with the current culture's currency symbol.
            String cash = "Cash:" + money.money.ToString("C0000");
            spriteBatch.DrawString(moneyF,cash,cashP,textC);
            Vector2 betP = new Vector2(100,575);
            String bet;
            if (money.insured)
            {
                // When insured, the bet line also shows the insurance stake of half the wager.
                int half = money.wager / 2;
                bet = "Bet: " + money.wager.ToString("C00") + ", " + half.ToString("C00");
            }
            else
            {
                bet = "Bet: " + money.wager.ToString("C00");
            }
            spriteBatch.DrawString(moneyF, bet, betP, textC);
            
            Rectangle triggerR = new Rectangle(85, 605, 40, 57);
            spriteBatch.Draw(leftTriggerT, triggerR, Color.White);
            Vector2 actionsP = new Vector2(120, 610);
            spriteBatch.DrawString(moneyF, " - Actions", actionsP, textC);

            // Later draws sit on top: during the split turn the split hand is drawn last so the
            // active hand is in front, and otherwise the player hand is.
            if (wTurn == Turn.splitTurn)
            {
                for (int i = 0; i < player.cards.Count; i++)
                {
                    DrawCard(playerP[i], player.cards[i]);
                }
                bannerP.draw(spriteBatch);
                for (int i = 0; i < split.cards.Count; i++)
                {
                    DrawCard(splitP[i], split.cards[i]);
                }
                bannerS.draw(spriteBatch);
            }
            else
            {
                for (int i = 0; i < split.cards.Count; i++)
                {
                    DrawCard(splitP[i], split.cards[i]);
                }
                bannerS.draw(spriteBatch);
                for (int i = 0; i < player.cards.Count; i++)
                {
                    DrawCard(playerP[i], player.cards[i]);
                }
                bannerP.draw(spriteBatch);
            }

            // The hole card shows its back until the house's turn.
            if (house.cards.Count > 0)
            {
                if (wTurn == Turn.houseTurn)
                {
                    DrawCard(houseP[0], house.cards[0]);
                }
                else
                {
                    DrawCardBack(houseP[0]);
                }
                for (int i = 1; i < house.cards.Count; i++)
                {
                    DrawCard(houseP[i], house.cards[i]);
                }
            }
            // The tables are drawn before the banners, so the message and overlay banners, drawn
            // last, cover everything else.
            DrawProbTable();
            DrawProbabilities();
            DrawPlayerProbabilities();
            DrawCounts();
            DrawOptions(spriteBatch);
            bannerH.draw(spriteBatch);
            banShuffle.draw(spriteBatch);
            mBanner.draw(spriteBatch);
            bannerO.draw(spriteBatch);

            base.Draw(gameTime);
            spriteBatch.End();
        }
        /// <summary>
        /// This displays the possible actions.
        /// </summary>
        /// <param name="sb"></param>
        protected void DrawOptions(SpriteBatch sb)
        {
            // The panel shows only while dOptions is held, and lists only the actions valid right
            // now. Each row sits 55 px below the last.
            if (dOptions == true)
            {
                Rectangle r = new Rectangle(300, 100, 500, 400);
                // The black copy, offset 5 px up and left, gives the gray panel a shadow.
                Rectangle r2 = new Rectangle(r.X - 5, r.Y - 5, r.Width, r.Height);
                sb.Draw(grayT, r2, Color.Black);
                sb.Draw(grayT, r, Color.White);
                Rectangle r3 = new Rectangle(r.X+50, r.Y+80, 45, 45);
                Vector2 p = new Vector2(r3.X+140, r.Y);

                sb.DrawString(messageF, "Options", p, Color.DarkBlue);
                if (!winnerPicked)
                {
                    p.X = r.X + 120;
                    p.Y = r.Y + 75;
                    r3.X = r.X + 50;
                    sb.Draw(aButtonT, r3, Color.White);
                    sb.DrawString(messageF, "- Hit", p, Color.DarkBlue);
                    r3.Y = r3.Y + 55;
                    sb.Draw(bButtonT, r3, Color.White);
                    p.Y = p.Y + 55;
                    p.X = r.X + 120;
                    sb.DrawString(messageF, "- Stand", p, Color.DarkBlue);

                    // The same ten-value rule as splitHands decides whether Split is listed.
                    if (split.cards.Count == 0 && player.cards.Count == 2)
                    {
                        int val1 = player.cards[0].value;
                        if (val1 > 10)
                        {
                            val1 = 10;
                        }
                        int val2 = player.cards[1].value;
                        if (val2 > 10)
                        {
                            val2 = 10;
                        }
                        if (val1 == val2)
                        {
                            r3.Y = r3.Y + 55;
                            sb.Draw(yButtonT, r3, Color.White);
                            p.Y = p.Y + 55;
                            p.X = r.X + 120;
                            sb.DrawString(messageF, "- Split", p, Color.DarkBlue);
                        }
                    }
                    if (player.cards.Count == 2 && split.cards.Count == 0 && !money.insured)
                    {
                        r3.Y = r3.Y + 55;
                        sb.Draw(xButtonT, r3, Color.White);
                        p.Y = p.Y + 55;
                        p.X = r.X + 120;
                        sb.DrawString(messageF, "- Double Down", p, Color.DarkBlue);
                    }
                    // The same conditions as insure decide whether Insurance is listed; the
                    // trigger image is taller, so this row moves down 75 px.
                    if (split.cards.Count == 0 && player.cards.Count == 2 && house.cards[1].value == 1 && !money.insured && wTurn == Turn.playerTurn)
                    {
                        r3.X = r.X + 45;
                        r3.Y = r3.Y + 55;
                        r3.Height = 90;
                        r3.Width = 55;
                        sb.Draw(rightTriggerT, r3, Color.White);
                        p.Y = p.Y + 75;
                        p.X = r.X + 120;
                        sb.DrawString(messageF, "- Insurance", p, Color.DarkBlue);
                    }
                }
                else
                {
                    // Between rounds the panel lists dealing and the shoulder-button wager
                    // controls instead.
                    p.X = r.X + 120;
                    p.Y = r.Y + 75;
                    r3.X = r.X + 50;
                    sb.Draw(aButtonT, r3, Color.White);
                    sb.DrawString(messageF, "- Deal", p, Color.DarkBlue);
                    r3.X = r.X + 20;
                    r3.Y = r3.Y + 55;
                    r3.Width = 90;
                    sb.Draw(leftShoulderT, r3, Color.White);
                    p.Y = p.Y + 55;
                    p.X = r.X + 120;
                    sb.DrawString(messageF, "- Decrease Wager", p, Color.DarkBlue);
                    r3.X = r.X + 20;
                    r3.Y = r3.Y + 55;
                    r3.Width = 90;
                    sb.Draw(rightShoulderT, r3, Color.White);
                    p.Y = p.Y + 55;
                    sb.DrawString(messageF, "- Increase Wager", p, Color.DarkBlue);
                }
            }
        }
        /// <summary>
        /// Draws the back of the house's hole card.
        /// </summary>
        /// <param name="pos"></param>
        protected void DrawCardBack(Vector2 pos)
        {
            // The same 175 px square as DrawCard, so the back exactly covers the hole card's slot.
            float size = 175;
            Rectangle r = new Rectangle((int)pos.X, (int)pos.Y,
            (int)size, (int)size);
            spriteBatch.Draw(cardBackT, r,
            Color.BlanchedAlmond);
        }
        /// <summary>
        /// This will take an image of the suit and output the full card
        /// in the right color and at a given position on the screen.
        /// </summary>
        /// <param name="pos"></param>
        protected void DrawCard(Vector2 pos, Card card)
        {
            // A 175 px card is drawn over a black border rectangle 2 px larger on every side, with
            // the suit image 55 px square at a 60 px offset.
            float size = 175;
            Texture2D suitT = heartT;
            Rectangle r = new Rectangle((int)pos.X, (int)pos.Y,
            (int)size, (int)size);
            Rectangle rs = new Rectangle((int)pos.X - 2, (int)pos.Y - 2,
            (int)size +4, (int)size+4);
            Rectangle rsmall = new Rectangle(
                (int)(pos.X + 60),
                (int)(pos.Y+60),
                55,55);

            Color pipC = new Color();
            switch (card.suit)
            {
                case Suit.Diamonds:
                    suitT = diamondT;
                    pipC = Color.Red;
                    break;
                case Suit.Clubs:
                    suitT = clubT;
                    pipC = Color.Black;
                    break;
                case Suit.Hearts:
                    suitT = heartT;
                    pipC = Color.Red;
                    break;
                case Suit.Spades:
                    suitT = spadeT;
                    pipC = Color.Black;
                    break;
            }
            
            Color border = Color.Black;
            border.A = 200;
            spriteBatch.Draw(cardT, rs, border);
            spriteBatch.Draw(cardT, r, Color.BlanchedAlmond);
            
            spriteBatch.Draw(suitT, rsmall, Color.White);
            Vector2 pos1;
            Vector2 pos2;
            // The rank is drawn twice, top left and bottom right. The bottom label's x offset is
            // 95 for value 10, 105 for value 12 and 115 otherwise.
            if (card.value == 10)
            {
                pos1 = new Vector2(pos.X + 40, pos.Y);
                pos2 = new Vector2(pos.X + 95, pos.Y + 125);
            }
            else
            {
                if (card.value == 12)
                {
                    pos1 = new Vector2(pos.X + 40, pos.Y);
                    pos2 = new Vector2(pos.X + 105, pos.Y + 125);
                }
                else
                {
                    pos1 = new Vector2(pos.X + 40, pos.Y);
                    pos2 = new Vector2(pos.X + 115, pos.Y + 125);
                }
            }
            spriteBatch.DrawString(cardF, card.rank, pos1, pipC);
            spriteBatch.DrawString(cardF, card.rank, pos2, pipC);
        }
        /// <summary>
        /// This will draw the counts of each rank at the bottom of the screen.
        /// </summary>
        protected void DrawCounts()
        {
            // Ten columns, 51 px apart, from rank 1 to the combined 10 column, which is shifted 6
            // px left.
            Vector2 pos = new Vector2(370, 560);
            for (int i = 0; i < 10; i++)
            {
                int tot = nDecks * 4;
                if (i == 9)
                {
                    pos.X = pos.X - 6;
                    tot *= 4;
                }
                // tot is the number of cards of this rank in the full shoe: 8 decks give 32 of
                // each rank, and the "10" column holds 10, J, Q and K, so it gets 4 times that,
                // 128. deck.count holds the cards dealt (the "Used" row), so left is the "Left" row.
                int left = tot - deck.count[i];
                Vector2 usedP = new Vector2(pos.X, pos.Y + 28);
                Vector2 leftP = new Vector2(pos.X, pos.Y + 56);
                int rank = i + 1;
                spriteBatch.DrawString(dataF, rank.ToString(), pos
                        , Color.Black);
                spriteBatch.DrawString(dataF, deck.count[i].ToString(), usedP
                , Color.Black);
                spriteBatch.DrawString(dataF, left.ToString(), leftP
                , Color.Black);
                pos.X = pos.X + 51;
            }
        }
        /// <summary>
        /// This will draw the probabilites of the house for each value it might finally be.
        /// </summary>
        protected void DrawProbabilities()
        {
            float lSpace = 28f;
            Vector2 start = new Vector2(910,131);
            Vector2 spacing = new Vector2(0,lSpace);

            // sProb[i] is the running total from 21 down to i, giving the ">=" column: the chance
            // the house ends on i or higher without busting. The bust figure is 1 minus the total
            // over 1..21.
            double[] sProb = new double[22];
            sProb[21] = prob.prob[21];
            double sOProb = prob.prob[21];
            for (int i = 20; i >0; i--)
            {
                sProb[i] = sProb[i + 1] + prob.prob[i];
                sOProb += prob.prob[i];
            }

            // Only totals 17 to 21 are listed, since housePlays stands on 17 or more. Example: if
            // each of these has 0.1 and lower totals have 0, the bust line shows 0.5000.
            for (int i = 17; i < 22; i++)
            {
                double score = prob.prob[i];
                String s1 = "  " + i + " " + score.ToString("0.0000") + "  " + sProb[i].ToString("0.0000");
                spriteBatch.DrawString(dataF, s1, start, Color.Black);
                start += spacing;                
            }
            double bust = 1 - sOProb;
            String s2 = "Bust " + bust.ToString("0.0000");
            spriteBatch.DrawString(dataF, s2, start, Color.Black);
        }

        protected void DrawProbTable()
        {
            // Black backing rectangles go first, one for the probability column and one for the
            // count table, so the row strips drawn after them sit on top.
            int lSpace = 28;
            int startH = 886;
            int startD = 68;
            int width = 300;
            int height = 570;
           
            Rectangle rCol = new Rectangle(startH,startD,width,height);
            spriteBatch.Draw(grayT, rCol, Color.Black);
            startH = 266;
            startD = 552;
            width = 600;
            height = 84;
            rCol.X = startH;
            rCol.Y = startD;
            rCol.Width = width;
            rCol.Height = height;
            spriteBatch.Draw(grayT, rCol, Color.Black);


            startH = 890;
            startD = 73;
            width = 300;
            height = lSpace;
            Rectangle dRec = new Rectangle(startH, startD, width, height);

            // The house section is a header row plus seven rows, then a half-height spacer, then
            // the player section with a header row plus eleven rows.
            spriteBatch.Draw(blankTableRowT, dRec, tableC);
            for (int i = 0; i < 7; i++)
            {
                startD = startD + lSpace;
                dRec.X = startH;
                dRec.Y = startD;
                dRec.Width = width;
                dRec.Height = height;
                spriteBatch.Draw(probTableT, dRec, tableC);
            }
            startD = startD + lSpace;
            dRec.X = startH;
            dRec.Y = startD;
            dRec.Width = width;
            dRec.Height = height/2;
            spriteBatch.Draw(blankTableRowT, dRec, tableC);

            startD = startD + (lSpace / 2) - 1;
            dRec.X = startH;
            dRec.Y = startD;
            dRec.Width = width;
            dRec.Height = height;
            spriteBatch.Draw(blankTableRowT, dRec, tableC);
            for (int i = 0; i < 11; i++)
            {
                startD = startD + lSpace;
                dRec.X = startH;
                dRec.Y = startD;
                dRec.Width = width;
                dRec.Height = height;
                spriteBatch.Draw(probTableT, dRec, tableC);
            }
            posV.X = 910;
            posV.Y = 75;
            spriteBatch.DrawString(dataF, "House Probabilities", posV, Color.Black);
            posV.Y = posV.Y + lSpace;
            spriteBatch.DrawString(dataF, " val   ==      >= ", posV, Color.Black);
            posV.X = 900;
            posV.Y = 312;
            spriteBatch.DrawString(dataF, "Player Probabilities", posV, Color.Black);
            posV.X = 910;
            posV.Y = posV.Y + lSpace;
            spriteBatch.DrawString(dataF, " val   ==      >= ", posV, Color.Black);

            // The three count rows hold the Card, Used and Left labels, with values filled in by
            // DrawCounts.
            startH = 270;
            startD = 557;
            width = 600;
            height = lSpace+2;
            dRec.X = startH;
            dRec.Y = startD;
            dRec.Width = width;
            dRec.Height = height;

            spriteBatch.Draw(countTableRowT, dRec, tableC);
            startD = startD + lSpace;
            dRec.X = startH;
            dRec.Y = startD;
            dRec.Width = width;
            dRec.Height = height;
            spriteBatch.Draw(countTableRowT, dRec, tableC); 
            startD = startD + lSpace;
            dRec.X = startH;
            dRec.Y = startD;
            dRec.Width = width;
            dRec.Height = height;
            spriteBatch.Draw(countTableRowT, dRec, tableC);

            startH = 285;
            startD = 560;
            posV.X = startH;
            posV.Y = startD;
            spriteBatch.DrawString(dataF, "Card", posV, Color.Black);
            startD = startD + lSpace;
            posV.X = startH;
            posV.Y = startD;
            spriteBatch.DrawString(dataF, "Used", posV, Color.Black);
            startD = startD + lSpace;
            posV.X = startH;
            posV.Y = startD;
            spriteBatch.DrawString(dataF, "Left", posV, Color.Black);
        }
        /// <summary>
        /// This will draw the probability of the next card for the player.  Includes a "bust" field
        /// that contains all the chances that the player will bust.
        /// </summary>
        protected void DrawPlayerProbabilities()
        {
            float lSpace = 28f;
            Vector2 start = new Vector2(910, 341);
            Vector2 spacing = new Vector2(0, lSpace);
            String s;


            // The running sum works as in DrawProbabilities: sProb[i] is the chance of reaching i
            // or more without busting.
            double[] sProb = new double[22];
            sProb[21] = playerProb[21];

            for (int i = 20; i > 0; i--)
            {
                sProb[i] = sProb[i + 1] + playerProb[i];
                
            }

            // Only totals with a nonzero chance get a row. The position moves down before each
            // row, so the first row lands below the header.
            for (int i = 0; i < 22; i++)
            {
                if (playerProb[i] > 0)
                {
                    start += spacing;
                    s = "  " + i.ToString("00") + " " + playerProb[i].ToString("0.0000") + "  " + sProb[i].ToString("0.0000");
                    spriteBatch.DrawString(dataF, s, start, Color.Black);
                }

            }
            // The bust row follows the last listed total and holds every outcome over 21.
            if (playerProb[22] > 0)
            {
                start += spacing;
                s = "Bust " + playerProb[22].ToString("0.0000");
                spriteBatch.DrawString(dataF, s, start, Color.Black);
            }
        }
        #endregion
    }
}
