/*
 * Covers the event-log helper, using Mono's file-backed log, and the error dialog's text box and
 * dismiss button.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using LANNEVEL;
using Xunit;

namespace LANNEVEL.Tests
{
	public class LogAndDialogTests
	{
		[Fact]
		public void WriteToEventLogLeavesAnEntryWithItsSource()
		{
			// Mono keeps the log as files when MONO_EVENTLOG_TYPE is local:DIR (the README's test command sets it).
			string dir = Environment.GetEnvironmentVariable("MONO_EVENTLOG_TYPE").Substring("local:".Length);
			// The GUID makes the entry unique, so entries left by earlier runs can't satisfy the
			// check.
			string entry = "LANNEVEL test entry " + Guid.NewGuid();

			LANNEVELLog.WriteToEventLog(entry, "LANNEVEL_TESTS");

			Assert.Contains(Directory.GetFiles(Path.Combine(dir, "Application")).Select(File.ReadAllText),
				text => text.Contains("Source: LANNEVEL_TESTS") && text.Contains(entry));
		}

		[Fact]
		public void frmErrorShowsItsTextAndDontSendClosesIt()
		{
			frmError form = new frmError();
			form.ErrorMessage = "Something failed";
			form.Show();

			Assert.Equal("Something failed", form.Controls.OfType<TextBox>().Single().Text);
			// Single throws unless exactly one button has this caption. After Close on a shown
			// modeless form, the form is disposed.
			form.Controls.OfType<Button>().Single(b => b.Text == "Don't Send").PerformClick();
			Assert.True(form.IsDisposed);
		}
	}
}
