namespace ObdeRo.WalkIn
{
    /// <summary>
    /// "Please wait" box that WalkInTabForm shows on a worker thread while a bill search runs; the
    /// caller aborts that thread when the bills are listed.
    /// </summary>
    public class FormWait : SplashScreen
    {
        public FormWait() : base("Please Wait....")
        {
        }
    }
}
