/*
 * Helpers that show modal UI owned by a form, first switching to the parent form's UI thread when
 * called from another thread.
 */
using System;
using System.Windows.Forms;
using Microsoft.WindowsAPICodePack.Dialogs;
using Client.Objects;

namespace Client.Extensions
{
	public static class FormExtensions
	{
		public static TaskDialogResult ShowMessageBox(this Form parent, string instruction, string content = null, string title = Constants.Caption, TaskDialogStandardButtons buttons = TaskDialogStandardButtons.Ok, TaskDialogStandardIcon icon = TaskDialogStandardIcon.None)
		{
			// Invoke runs this same method again on the parent's thread with the same arguments,
			// so that second call takes the direct path and its boxed result is cast back here.
			if (parent.InvokeRequired)
				return (TaskDialogResult)parent.Invoke(new Func<Form, string, string, string, TaskDialogStandardButtons, TaskDialogStandardIcon, TaskDialogResult>(ShowMessageBox), parent, instruction, content, title, buttons, icon);
			using (var dialog = new TaskDialog { OwnerWindowHandle = parent.Handle, StartupLocation = TaskDialogStartupLocation.CenterOwner, Caption = title, InstructionText = instruction, Text = content, StandardButtons = buttons, Icon = icon })
				return dialog.Show();
		}


		public static DialogResult ShowDialogInvoke(this Form form, Form parent)
		{
			// Like ShowMessageBox, this marshals through the parent's thread so the dialog is
			// owned and shown there.
			if (parent.InvokeRequired)
				return (DialogResult)parent.Invoke(new Func<Form, Form, DialogResult>(ShowDialogInvoke), form, parent);
			else
				return form.ShowDialog(parent);
		}
	}
}
