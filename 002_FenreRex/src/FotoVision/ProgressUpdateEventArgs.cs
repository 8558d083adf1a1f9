using System;

namespace FotoVision
{
    /// <summary>
    /// Progress of a long task: a message and the position out of a total.
    /// </summary>
    public class ProgressUpdateEventArgs : EventArgs
    {
        public string Message;
        public int Position;
        public int Total;
    }

    /// <summary>
    /// Tab or Shift+Tab in a TabTextBox; a handler that moves the focus itself sets Processed.
    /// </summary>
    public class TabbedControlNavigateEventArgs : EventArgs
    {
        public bool Processed;

        public TabbedControlNavigateEventArgs(bool processed)
        {
            Processed = processed;
        }
    }
}
