/*
 * Relays progress to subscribers: Update fills one reused ProgressUpdateEventArgs with the
 * message, position and total and raises ProgressUpdate, and Complete raises ProgressComplete.
 * Each event is raised only when a handler is attached.
 */
using System;

namespace FotoVision
{
    //进度条base类
    public class Progress
    {
        /// <summary>
        /// A single instance is reused by every Update call, so a handler that keeps e will later
        /// see newer values.
        /// </summary>
        private ProgressUpdateEventArgs _updateArg = new ProgressUpdateEventArgs();
        public delegate void ProgressCompleteEventHandler(object sender, EventArgs e);
        public delegate void ProgressUpdateEventHandler(object sender, ProgressUpdateEventArgs e);
        public event ProgressCompleteEventHandler ProgressComplete;
        public event ProgressUpdateEventHandler ProgressUpdate;
        //调用该方法更新进度条
        public void Update(object sender, string message, int pos, int total)
        {
            _updateArg.Message = message;
            _updateArg.Position = pos;
            _updateArg.Total = total;
            //检查是否已挂接上事件处理程序
            if (null != ProgressUpdate)
                ProgressUpdate(sender, _updateArg);
        }
        //调用该方法完成进度条
        public void Complete(object sender)
        {
            //检查是否已挂接上事件处理程序
            if (null != ProgressComplete)
                ProgressComplete(sender, EventArgs.Empty);
        }
    }
}
