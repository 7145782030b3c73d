/*
 * Sends each item of a parameter set over ISerialSend as one command string, waiting after each
 * item for its WaitTime. Progress is reported from 0 to 100. The call blocks until it finishes.
 * Abort, set from elsewhere, is checked only after each wait.
 */
using System;
using Shared.Model;
using System.Diagnostics;
using System.Threading;
using Shared;

namespace MotorController
{
	public class SendParameterSet
	{
		public ISerialSend ISerialSend { get; set; }

		public bool SendInProgress { get; set; }
		public bool Abort { get; set; }

		IProgress<int> myprogress;
		public SendParameterSet(Progress<int> myProgress)
		{
			this.myprogress = myProgress;
		}

		public void SendData(ParameterSet parameterSet)
		{
			// With no sender or an empty set, nothing is sent or reported.
			if (ISerialSend != null)
			{
				if (parameterSet != null && parameterSet.ParameterList.Count != 0)
				{
					// With 4 items, this reports 0, 0, 25, 50 and 75, and then 100.
					double progressPerParameter = 100d / parameterSet.ParameterList.Count;
					this.SendInProgress = true;
					this.myprogress.Report(0);
					for (int i = 0; i < parameterSet.ParameterList.Count; i++)
					{
						ParameterItem parameter = parameterSet.ParameterList[i];
						var command = string.Format("{0}{1}{2}{3}", parameter.Index, parameter.Separator, parameter.Value, parameter.EndChar);
						Debug.WriteLine("Command: " + command);
						this.ISerialSend.SendCommand(command);
						this.myprogress.Report((int)(i * progressPerParameter));

						Thread.Sleep(parameter.WaitTime);

						// The current command and its wait finish first. The flag is cleared for
						// the next send, and 100 is still reported.
						if (this.Abort)
						{
							this.Abort = false;
							this.SendInProgress = false;
							break;
						}
					}
					this.myprogress.Report(100);
					this.SendInProgress = false;
				}
			}
		}
	}
}
