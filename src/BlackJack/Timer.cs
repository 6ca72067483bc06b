#region Using Statements
#endregion
namespace BlackJack
{
    class Timer
    {
        //for timing events
        private int time;
        private int alarm;
        private bool paused;
        public bool ring;

        public Timer()
        {
            time = 0;
            alarm = 0;
            // Starts paused and ringing, so nothing counts until reset.
            paused = true;
            ring = true;
        }

        //adds 1 to the time each time its called unless the timer is paused
        #region timing
        public void timing()
        {
            //add 1 to the time
            if (!paused)
            {
                // It rings only once time passes alarm. After reset, alarm 3 rings on the fifth
                // call.
                if (time > alarm)
                {
                    ring = true;
                    paused = true;
                }
                else time++;
            }
        }
        #endregion

        //how to pause the time
        public void pause(bool p)
        {
            paused = p;
        }

        //resets the time and parameters
        public void reset()
        {
            // The alarm is kept across resets.
            paused = false; //play the thing
            ring = false; //dont ring
            time = 0; //reset to 0
        }

        //sets the maximum value of the time
        public void setAlarm(int a)
        {
            alarm = a;
        }
    }
}
