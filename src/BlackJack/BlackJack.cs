using System;
using System.IO;
using System.Linq;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Audio;
using Microsoft.Xna.Framework.Content;
using Microsoft.Xna.Framework.GamerServices;
using Microsoft.Xna.Framework.Graphics;
using Microsoft.Xna.Framework.Input;
using Microsoft.Xna.Framework.Media;

namespace BlackJack
{
    public partial class BlackJack : Microsoft.Xna.Framework.Game
    {

        #region Private Fields


        private GraphicsDeviceManager graphics;
        private SpriteBatch spriteBatch;
        private Turn wTurn;
        KeyboardState keyboardState = Keyboard.GetState();
        KeyboardState prevKeyState = Keyboard.GetState();
        GamePadState gamePadState = GamePad.GetState(PlayerIndex.One);
        GamePadState prevGamePadState = GamePad.GetState(PlayerIndex.One);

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

        SpriteFont cardF;
        SpriteFont messageF;
        SpriteFont dataF;
        SpriteFont moneyF;
        Hand player;
        Hand split;
        Hand house;
        MoneyHandler money;
        EstProb prob;
        EstProb prob1;
        EstProb estPlayer;
        MultiDeck deck;
        MultiDeck nextDeck;
        Simulator sim;
        Banner bannerP;
        Banner bannerH;
        Banner bannerS;
        Random random;
        Vector2[] playerP;
        Vector2[] splitP;
        Vector2[] houseP;
        bool newHand;
        bool houseDone;
        bool inputActive;
        bool houseWins;
        bool playerWins;
        bool push;
        bool winnerPicked;
        int hCnt;
        int cCnt;
        int mCnt;
        int del;
        int nDecks;
        double[] playerProb;

        Color textC;
        Color tableC;
        Vector2 messageP;
        
        #endregion
        
        /// <summary>
        /// Turn decides which hand hit and stand act on; houseTurn also reveals the hole card and
        /// lets housePlays draw every frame.
        /// </summary>
        enum Turn { playerTurn, splitTurn, houseTurn } //playerTurn = 0, splitTurn = 1, houseTurn = 2

        #region constructors/destructors

        public BlackJack()
        {
            graphics = new GraphicsDeviceManager(this);
            Content.RootDirectory = "Content";

            int width = 1280; // screen width in pixels
            int height = 720; //screen height in pixels
            graphics.PreferredBackBufferWidth = width; //set width
            graphics.PreferredBackBufferHeight = height; // set height
            
        }
        #endregion

        #region initialize/class setup
        /// <summary>
        /// Allows the game to perform any initialization it needs to before starting to run.
        /// This is where it can query for any required services and load any non-graphic
        /// related content.  Calling base.Initialize will enumerate through any components
        /// and initialize them as well.
        /// </summary>
        protected override void Initialize()
        {
            // base.Initialize runs LoadContent before the fields below exist, so LoadContent must
            // not touch hands, decks or banners.
            base.Initialize();
            nDecks = 1;  //set number of decks
            
            random = new Random(); //initialize shuffler
            player = new Hand();
            house = new Hand();
            split = new Hand();
            deck = new MultiDeck(nDecks, random); //initialize deck
            nextDeck = new MultiDeck(nDecks, random);
            money = new MoneyHandler();
            prob = new EstProb(nDecks);
            prob1 = new EstProb(nDecks);
            estPlayer = new EstProb(nDecks);

            Rectangle rP = new Rectangle(300, 315, 150, 75);
            bannerP = new Banner(Content,rP);
            Rectangle rH = new Rectangle(300, 100, 150, 75);
            bannerH = new Banner(Content,rH);
            Rectangle rS = new Rectangle(300, 415, 150, 75);
            bannerS = new Banner(Content, rS);

            // The simulator gets the same deck, house hand and Random the table uses, so its runs
            // share that state.
            sim = new Simulator(10000, deck, house, random);

            // Twelve slots per hand; a hand with more than twelve cards would index past the end
            // of these arrays in Draw.
            playerP = new Vector2[12];
            houseP = new Vector2[12];
            splitP = new Vector2[12];

            Vector2 v = new Vector2(120, 0);
            Vector2 v1 = new Vector2(5, 70);

            houseP[0] = new Vector2(100, 50);
            playerP[0] = new Vector2(100, 265);
            splitP[0] = new Vector2(100, 265);
            // The split row sits 5 right and 70 below the player row so both hands show at once.
            splitP[0] = splitP[0] + v1;

            // Slots 0 to 21 hold the chance of each player total after one more card, and slot 22
            // holds the bust chance.
            playerProb = new double[23];
            messageP = new Vector2(430, 450);
            
            // Only prob is filled from the files, and the files must sit under Content in the
            // working folder or File.OpenText throws at startup.
            loadProbTables();

            
            
            // The first four cards are 120 apart, the next three 40 apart and the last five 10
            // apart, so a long hand overlaps instead of running off the felt. Card 3 sits at X
            // 460, card 6 at 580 and card 11 at 630.
            for (int i = 1; i < 4; i++)
            {
                houseP[i] = houseP[i - 1] + v;
                playerP[i] = playerP[i - 1] + v;
                splitP[i] = playerP[i] + v1;
            }
            v.X = 40;
            for (int i = 4; i < 7; i++)
            {
                houseP[i] = houseP[i - 1] + v;
                playerP[i] = playerP[i - 1] + v;
                splitP[i] = playerP[i] + v1;
            }
            v.X = 10;
            for (int i = 7; i < 12; i++)
            {
                houseP[i] = houseP[i - 1] + v;
                playerP[i] = playerP[i - 1] + v;
                splitP[i] = playerP[i] + v1;
            }

            // resetData sets newHand, so the first Update starts dealing right away.
            resetData();

            houseWins = false;
            playerWins = false;
            push = false;
            inputActive = true;
            money.money = 1000; //initial value of player's wallet
            money.wager = 50; //initial value of player's wager
            textC = Color.Yellow; //set color text
            tableC = Color.AntiqueWhite; //set color table


        }
       /// <summary>
       /// Returns the table to the start of a hand; money and the result flags are cleared by the
       /// caller.
       /// </summary>
       protected void resetData()
        {
            wTurn = Turn.playerTurn;
            // Starting at 1 instead of 0 makes the first dealt card wait one frame less than the
            // ones after it.
            hCnt = 1; //to stagger the initial dealing of cards.
            cCnt = 0; //count cards dealt.
            mCnt = 0; ////don't want message to show up too long
            // Frames to wait between dealt cards; at the usual 60 frames a second, 20 is about a
            // third of a second.
            del = 20; //a smaller delay results in faster dealing by computer. Set to 'small' number for testing.

            houseDone = false;
            newHand = true;
            winnerPicked = false;
            player.reset();
            split.reset();
            house.reset();
        }

        /// <summary>
        /// LoadContent will be called once per game and is the place to load
        /// all of your content.
        /// </summary>
        protected override void LoadContent()
        {
            // Create a new SpriteBatch, which can be used to draw textures.
            spriteBatch = new SpriteBatch(GraphicsDevice);

            //load card sprites
            diamondT = Content.Load<Texture2D>("Sprites\\diamond");
            heartT = Content.Load<Texture2D>("Sprites\\heart");
            spadeT = Content.Load<Texture2D>("Sprites\\spade");
            clubT = Content.Load<Texture2D>("Sprites\\club");
            cardT = Content.Load<Texture2D>("Sprites\\Card");
            cardBackT = Content.Load<Texture2D>("Sprites\\CardBack");

            feltT = Content.Load<Texture2D>("Sprites\\greenFelt");

            probTableT = Content.Load<Texture2D>("Sprites\\ProbTable");
            blankTableRowT = Content.Load<Texture2D>("Sprites\\BlankTable");
            countTableRowT = Content.Load<Texture2D>("Sprites\\CountTable");
            woodT = Content.Load<Texture2D>("Sprites\\wood");
            grayT = Content.Load<Texture2D>("Sprites\\gray");

            leftTriggerT = Content.Load<Texture2D>("Sprites\\LeftTriggerButton");


            //load fonts for text.
            cardF = Content.Load<SpriteFont>("Font\\CardFont");
            messageF = Content.Load<SpriteFont>("Font\\MessageFont");
            dataF = Content.Load<SpriteFont>("Font\\DataFont");
            moneyF = Content.Load<SpriteFont>("Font\\MoneyFont");
        }

        /// <summary>
        /// UnloadContent will be called once per game and is the place to unload
        /// all content.
        /// </summary>
        protected override void UnloadContent()
        {
        }
        #endregion

        #region Update/Draw



        /// <summary>
        /// Allows the game to run logic such as updating the world,
        /// checking for collisions, gathering input, and playing audio.
        /// </summary>
        /// <param name="gameTime">Provides a snapshot of timing values.</param>
        protected override void Update(GameTime gameTime)
        {
            
            //read gamepad inputs
            GamePadState gamePadState = GamePad.GetState(PlayerIndex.One);
            GamePadButtons buttons = gamePadState.Buttons;

            // Allows the game to exit
            if (buttons.Back == ButtonState.Pressed)
                this.Exit();

            keyboardState = Keyboard.GetState();
            gamePadState = GamePad.GetState(PlayerIndex.One);

                // Every action fires only on the frame the key goes down, because a held key would
                // otherwise act on every frame.
                if (keyboardState.IsKeyDown(Keys.H) && prevKeyState.IsKeyUp(Keys.H) && inputActive == true)
                {    
                    playerPlays();
                }
                if (keyboardState.IsKeyDown(Keys.D) && prevKeyState.IsKeyUp(Keys.D) && inputActive == true)
                {
                    doubleDown();
                }
                if (keyboardState.IsKeyDown(Keys.S) && prevKeyState.IsKeyUp(Keys.S) && inputActive == true)
                {
                    stand();
                }
                if (keyboardState.IsKeyDown(Keys.P) && prevKeyState.IsKeyUp(Keys.P) && inputActive == true)
                {
                    splitHands();
                }
                // A new 100000-run simulator replaces the 10000-run one and runs in this frame, so
                // the game pauses until it ends.
                if (keyboardState.IsKeyDown(Keys.T) && prevKeyState.IsKeyUp(Keys.T))
                {
                    sim = new Simulator(100000, deck, house, random);
                    sim.runSims(-1);
                }
                if (keyboardState.IsKeyDown(Keys.O) && prevKeyState.IsKeyUp(Keys.O)) //recalculate house probabilities
                {   
                    estHouseProbabilities();
                }
            
                //Buttons on the X-Box controller.
                if (gamePadState.Buttons.A == ButtonState.Pressed)
                {
                    if (prevGamePadState.Buttons.A == ButtonState.Released && inputActive == true)
                    {
                        playerPlays();
                    }
                }
                if (gamePadState.Buttons.B == ButtonState.Pressed)
                {
                    if (prevGamePadState.Buttons.B == ButtonState.Released && inputActive == true)
                    {
                        stand();
                    }
                }


            prevKeyState = keyboardState;
            prevGamePadState = gamePadState;


            // pickWinners runs before housePlays, so the result is judged a frame after the house
            // stands.
            pickWinners();

            if (wTurn == Turn.houseTurn)
            {
                housePlays();
            }
            if (newHand == true)
            {
                dealNewHand();
            }
            // Storing the key state a second time changes nothing; the copy above is already this
            // frame's state.
            prevKeyState = keyboardState;
            base.Update(gameTime);
        }


        /// <summary>
        /// This is called when the game should draw itself.
        /// </summary>
        /// <param name="gameTime">Provides a snapshot of timing values.</param>
        protected override void Draw(GameTime gameTime)
        {
            this.GraphicsDevice.Clear(Color.DarkGreen);

            //draw outer boundary of the table
            Rectangle tableGroundRect = new Rectangle(0, 0, 1280, 720);
            spriteBatch.Begin();
            spriteBatch.Draw(woodT, tableGroundRect, Color.White);
            //draw shadow then felt square
            tableGroundRect = new Rectangle(0, 0, 850, 540);
            spriteBatch.Draw(feltT, tableGroundRect, Color.Gray);
            tableGroundRect = new Rectangle(0, 0, 840, 530);
            spriteBatch.Draw(feltT, tableGroundRect, Color.White);

            

            //draw currnet score for player cards
            Vector2 scoreP = new Vector2(50, 325);
            spriteBatch.DrawString(cardF, player.score.ToString(), scoreP, textC);

            //draw house score if the house is playing
            if (wTurn == Turn.houseTurn)
            {
                scoreP.Y = 115;
                spriteBatch.DrawString(cardF, house.score.ToString(), scoreP, textC);
            }

            //draw lower left hand text the player's cash balance and the wager
            Vector2 scoreM = new Vector2(50, 580); //overall cash balance
            String cash = "Cash: " + money.money.ToString("C0000"); //create a formatted string
            spriteBatch.DrawString(moneyF, cash, scoreM, textC);

            Vector2 scoreW = new Vector2(50, 620);  //wager on this hand
            String wager = "Wager: " + money.wager.ToString("C00"); //create a formatted string
            spriteBatch.DrawString(moneyF, wager, scoreW, textC);

            //draw card representations for everyone. Drawing the two hands of the player according to the state of the 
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

            //Draw the house hand
            if (house.cards.Count > 0)
            {
                if (wTurn == Turn.houseTurn)
                {
                    DrawCard(houseP[0], house.cards[0]);
                }
                else
                {
                    DrawCardBack(houseP[0]); //draw a card back with the rest of the house's cards
                }
                for (int i = 1; i < house.cards.Count; i++)
                {
                    DrawCard(houseP[i], house.cards[i]);
                }
            }

            messageP = new Vector2(430, 450);
            // The result shows for 50 drawn frames; the frame after that clears the banners,
            // settles money and starts the next hand from inside Draw.
            if (mCnt < 50)
            {
                if (houseWins == true)
                {
                    spriteBatch.DrawString(messageF, "House Wins", messageP, textC);
                    mCnt = mCnt + 1;
                }
                if (playerWins == true)
                {
                    spriteBatch.DrawString(messageF, "Player Wins", messageP, textC);
                    mCnt = mCnt + 1;
                }
                if (push == true)
                {
                    spriteBatch.DrawString(messageF, "Push", messageP, textC);
                    mCnt = mCnt + 1;
                }
            }
            else
            {
                houseWins = false;
                playerWins = false;
                push = false;
                mCnt = 0;
                bannerP.deactivate();
                bannerH.deactivate();
                bannerS.deactivate();
                // The payout itself is made in decideWinner; money.reset runs only once the
                // message is gone.
                money.reset();
                resetData();
            }

            DrawProbTable();
            DrawProbabilities();
            DrawPlayerProbabilities();
            DrawCounts();
            bannerH.draw(spriteBatch);

            
            base.Draw(gameTime);
            spriteBatch.End();

        }

        #endregion

        #region Methods

        /// <summary>
        /// playing of House - hit if less than 17, otherwise stand.
        /// </summary>

        protected void housePlays()
        {

            // No timer is used; housePlays counts Update calls and draws one card every del
            // frames.
            hCnt = hCnt + 1; //advance counter for time delay
            if (hCnt > del)  //time delay less than delta - wait
            {
                // The house hits on any total below 17 and stands on 17 or more, with no special
                // soft 17 rule.
                if (house.score < 17) //house has to hit if less than seventeen
                {
                    house.Add(deck.pick(true)); //draw a card
                    house.CalcScore();
                    hCnt = 0;
                    if (house.score > 21) //if over 21, house busts
                    {
                        bannerH.activate("Bust");
                    }
                }
                else
                {
                    // houseDone is what lets pickWinners settle the hand.
                    houseDone = true; //house score is 17 or more
                }
                if (house.blackJack)
                {
                    bannerH.activate("Black Jack");
                }
            }
        }

        protected void playerPlays()
        {
            if (wTurn == Turn.playerTurn)
            {
                player.Add(deck.pick(true)); //draw card
                // The odds are worked out before CalcScore, so they use the deck after the new
                // card is drawn.
                estHouseProbabilities(); //calculate odds of house wining or pushing for the next card the house is delt.
                estPlayerProbabalities();
                player.CalcScore(); //calculuate the new score
                if (player.bust) //if bust switch to the next hand to play
                {
                    bannerP.activate("Bust");
                    // When the player busts with a split hand waiting, play moves to it and input
                    // stays on.
                    if (split.cards.Count > 0)
                    {
                        wTurn = Turn.splitTurn;
                    }
                    else
                    {
                        wTurn = Turn.houseTurn;
                        inputActive = false;
                    }
                }
            }
            else if (wTurn == Turn.splitTurn)
            {
                split.Add(deck.pick(true));
                estHouseProbabilities(); //calculate odds of house wining or pushing for the next card the house is delt.
                estPlayerProbabalities();
                split.CalcScore();
                if (split.bust)
                {
                    bannerS.activate("Bust");
                    inputActive = false;
                    wTurn = Turn.houseTurn;
                }
            }
        }

        protected void stand()
        {
            // The switch happens only when the split hand holds its single starting card; with
            // more cards, stand sends play to the house.
            if (wTurn == Turn.playerTurn && split.cards.Count == 1) //if you have a split - switch to the next hand
            {
                wTurn = Turn.splitTurn;
                estPlayerProbabalities();

            }
            else
            {
                wTurn = Turn.houseTurn; //go to the house
                inputActive = false;
            }
        }

        protected void doubleDown()
        {
            // Doubling needs exactly two cards; the wager is raised, one card is dealt, and play
            // goes to the house whatever the total.
            if (player.cards.Count == 2 && split.cards.Count == 0)
            {
                money.doubleDown();
                playerPlays();
                wTurn = Turn.houseTurn;
            }
        }

        protected void splitHands()
        {
            // Any two cards can be split; no pair check is made. The second card moves to the
            // split hand, leaving one card in each.
            if (player.cards.Count == 2 && split.cards.Count == 0)
            {
                split.Add(player.cards[1]);
                player.cards.RemoveAt(1);
                player.CalcScore();
                split.CalcScore();
                estPlayerProbabalities();
            }
        }

        protected void estHouseProbabilities()
        {
            if (house.cards.Count < 2)
            {
                return; //the house upcard has not been dealt yet
            }
            // cards[1] is the face-up card; card 0 is dealt face down as the hole card in
            // dealNewHand.
            int upcard = house.cards[1].value; //if house played first, this is the second card in the house hand.
            if (upcard > 10)
            {
                upcard = 10; //cards that have a value of 10 - J,Q,K - are all counted as 10.
            }
            prob.reset(upcard, deck, house); //Initialize an estimation tool for this upcard value
            prob.clearProb(); //clear previous probabilities for a particular card value
            // Face cards were folded to 10 above, so this index stays within 0 to 9.
            prob.calcOdds(upcard - 1); //huge calculation loop to calculate probabilities. The - 1 is due go arrays counting from 0.


        }


        protected void estPlayerProbabalities()
        {
            estPlayer.calcNextCardProb(deck);
            // Slots 0 to 22 are cleared each time so earlier odds never add into the new ones.
            for (int i = 0; i < 23; i++)
            {
            playerProb[i] = 0; //clear the probabilites for this deck
            }

            // Values 1 to 10 are tried, and tempAdd gives the hand total if that value were added;
            // an ace counts as 1 here.
            for (int i = 1; i < 11; i++)
            {

                double p = estPlayer.prob[i];

                if (p > 0)
                {
                    int ps;
                    if (wTurn == Turn.playerTurn)
                    {
                        ps = player.tempAdd(i);
                    }
                    else
                    {
                        ps = split.tempAdd(i);
                    }
                    if (ps > 21)  //if over 21, it's a bust, there is still a chance for pushing or winnning.
                    {
                        // Every total over 21 adds into the single bust slot 22.
                        playerProb[22] = playerProb[22] + p;
                    }
                    else
                    {
                        playerProb[ps] = playerProb[ps] + p;
                    }
                }
            }
            // The player and split scores are worked out again, in case tempAdd changed them.
            player.CalcScore();
            split.CalcScore();

        }

        

        protected void loadProbTables()
        {
            for (int i = 1; i < 11; i++)
            {
                // The file names run BJ_1.txt to BJ_10.txt, one for each up-card value, loaded
                // into slots 0 to 9.
                String pathF = "Content/BJ_" + i.ToString() + ".txt"; //construct the filename for one of the ten files needed.
                using (StreamReader streamReader = File.OpenText(pathF)) //load the datafile
                {
                    prob.readFile(streamReader, i - 1); //read the datafile
                }
            }
        }

        protected void dealNewHand()
        //this deals the cards to the player and house at the beginning.
        {
            hCnt++; //change offset if you want to delay dealing of the cards.
            // Input stays off until the fourth card is dealt, so no hit or stand can act on a hand
            // that is half dealt.
            inputActive = false; //This prevents on of the following actions happening while cards are being dealt: stand,hit, etc.
            if (hCnt > del) //evaluates the time delay since no sleep function is available.
            {
                cCnt = cCnt + 1; //count the cards being drawn so that we know exactly where we are in the sequence
                switch (cCnt) //state machine in action
                {
                    case 1: //deal card 1
                        // The first house card is drawn with false and becomes the face-down hole
                        // card; every later card is drawn with true.
                        house.Add(deck.pick(false));
                        house.CalcScore();
                        break;
                    case 2: //deal card 2
                        house.Add(deck.pick(true));
                        house.CalcScore();
                        // House odds can be worked out from here on because the house now has its
                        // up card at index 1.
                        estHouseProbabilities(); //calculate probabilities house busts, player busts, player pushes, and player ties after the house showing card and first player card
                        break;
                    case 3: //deal card 3
                        player.Add(deck.pick(true));
                        player.CalcScore();
                        estHouseProbabilities();
                        break;
                    case 4: //deal card 4
                        player.Add(deck.pick(true));
                        player.CalcScore();
                        estHouseProbabilities(); //recalculate odds after drawing the fourth card
                        estPlayerProbabalities();
                        // The first two player cards make blackjack; the banner only shows, and
                        // the payout is made in decideWinner.
                        if (player.blackJack) //if the first two cards score 21, then player has a black jack since previous 21 was checked before adding last card
                        {
                            bannerP.activate("Black Jack"); //display a message box
                        }
                        // Clearing newHand stops the dealing state machine until resetData sets it
                        // again.
                        newHand = false;
                        inputActive = true;
                        break;
                    default:
                        break;
                }
                hCnt = 0;
            }
        }

        protected void pickWinners()
        {
            // The wins and losses are counted only once, since the result flags and hands stay set
            // for several frames while the message shows.
            if (winnerPicked == false) //evaluate winner/pusher only when a winner hasn't been picked for this hand - avoids evaluating video game money more than once for the same play
            {
                if (split.cards.Count > 0) //if there are cards in the split hand
                {
                    // With a split, the hand ends early only when both hands bust; one bust hand
                    // still waits for the house.
                    if (houseDone == true || (split.bust == true && player.bust == true)) //played all out or busted hands
                    {
                        decideWinner(player); //Evaluate player
                        decideWinner(split);  //Evaluate split
                        winnerPicked = true;
                    }
                }
                else //only one hand played - there were no splits possible
                {
                    if (houseDone == true || player.bust == true)
                    {
                        decideWinner(player);
                        winnerPicked = true;
                    }
                }
            }
        }

        protected void decideWinner(Hand h)
        {
            // Blackjacks are checked before busts, so a blackjack hand is never judged as a bust.
            if (house.blackJack == true && h.blackJack == true) //both tie with black jack - thus a push by blackjack
            {
                push = true;
            }
            else if (h.blackJack == true) //player has black jack, house doesn't have black jack. Player wins 3:2
            {
                playerWins = true;
                money.winBlackjack();
            }
            else if (h.bust == true) //check bust first - doesn't matter if there is player black jack or not. 
            {
                houseWins = true;
                money.lose();
             }
            else if (house.score < 22 && house.score > h.score)  //house didn't bust and scored over the player's score.
            {
                houseWins = true;
                money.lose();
            }
            else if (h.score > house.score || house.score > 21) //player scored higher than house or house busted
            {
                playerWins = true;
                money.win();
            }
            else  //default fall through case is a match
            {
                push = true;
            }

            // The hole card is counted only once, after the hand is settled, so the card counts
            // never show it while it is face down.
            if (!house.cards[0].counted && !deck.holeCardActive) //count the house hole card once it is revealed
            {
                deck.CountCard(house.cards[0]);
            }

        }

#endregion
  }
}
