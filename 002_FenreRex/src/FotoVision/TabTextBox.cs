using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace FotoVision
{
	/// <summary>
	/// Description résumée de TabTextBox.
	/// </summary>
	public class TabTextBox : System.Windows.Forms.TextBox
	{
		/// <summary>
		/// The Win32 API key constants that are
		/// necessary for the logic within this control.
		/// </summary>
		private enum Win32
		{
			WM_KEYDOWN = 0x100
		};

		// Creates a public event named NextControl.
		public event NextControlEventHandler NextControl;
		public delegate void NextControlEventHandler(object sender, TabbedControlNavigateEventArgs e);

		// Creates a public event named PreviousControl.
		public event PreviousControlEventHandler PreviousControl;
		public delegate void PreviousControlEventHandler(object sender, TabbedControlNavigateEventArgs e);

		/// <summary>
		///When overriding this 
		/// method, be sure to call base.PreProcessMessage() in order
		/// to let the control's base class preprocess the message
		/// as well. </summary>
		/// <param name="msg">a <see cref="Message"/>, passed by reference </param>
		/// <returns>A Boolean value <c>True</c>if the message was processed by the control 
		/// or <c>false</c>,
		/// otherwise. If false is returned, this message
		/// should be dispatched to another control.</returns>
		///<remarks>
		/// In most cases, you should only override PreProcessMessage to intercept one 
		/// or two key messages. All remaining keys 
		/// should be passed to your control's base class for processing.
		///  </remarks>
		[System.Security.Permissions.SecurityPermission(
			 System.Security.Permissions.SecurityAction.LinkDemand, 
			 Flags=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)]
			 public override bool PreProcessMessage(
			 ref System.Windows.Forms.Message msg) {

			 // Occurs when a key is pressed
			 if (msg.Msg == Convert.ToDouble(Win32.WM_KEYDOWN)
				 // Determines if the key is specifically the "TAB" key
				 & msg.WParam.ToInt32() == Convert.ToInt32(Keys.Tab)) {
			   // Steps through the controls
				 TabbedControlNavigateEventArgs e =
					 new TabbedControlNavigateEventArgs(
					   false);
					  // If the "SHIFT" key is held down,
					  // stepping will be in the reverse direction.
					  if (Control.ModifierKeys == Keys.Shift) {
						  if(this.PreviousControl != null)
							    this.PreviousControl(this, e);
							   
					  } else {
						  if (this.NextControl != null)
							  	this.NextControl(this, e);		
						
					  }
					  // Only a handler that marks e.Processed consumes the Tab. With no handler,
					  // or none marking it, normal focus handling runs.
					  if (e.Processed)
						  return true;
					  }

					  // Call the base class's processing, if it wasn't
					  // handled by specific code in this function
					  return base.PreProcessMessage(ref msg);
		}
	}
}
