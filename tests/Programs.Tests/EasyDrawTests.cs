/*
 * Drives the EasyDraw window through the program's own Main: RunMain registers a one-shot
 * Application.Idle handler that receives the first open form once the message loop is running, and
 * Item finds menu entries by their text. Each test must end the message loop, through
 * Application.Exit or File > Exit, or Main never returns and the test hangs.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Windows.Forms;
using ProgramDraw;
using Xunit;

namespace Programs.Tests
{
	public class EasyDrawTests
	{
		// Runs the program's own Main and hands its window to 'act' once the message loop idles.
		static void RunMain(Action<Form> act)
		{
			EventHandler idle = null;
			// The handler unsubscribes before acting because Idle fires again each time the loop
			// empties.
			idle = (s, e) => { Application.Idle -= idle; act(Application.OpenForms[0]); };
			Application.Idle += idle;
			// Blocks until the message loop ends.
			MainForm.Main(new string[0]);
		}

		static MenuItem Item(Form form, string menu, string item)
		{
			foreach (MenuItem top in form.Menu.MenuItems)
				if (top.Text == menu)
				{
					// A null item name returns the top-level menu itself, as used to fetch Edit.
					if (item == null)
						return top;
					foreach (MenuItem sub in top.MenuItems)
						if (sub.Text == item)
							return sub;
				}
			return null;
		}

		[Fact]
		public void EachDrawCommandLocksEditWithACrossCursorUntilAKeyIsPressed()
		{
			var seen = new List<string>();
			RunMain(form =>
			{
				try
				{
					MenuItem edit = Item(form, "Edit", null);
					foreach (string command in new[] { "Line", "Poligon", "Point" })
					{
						Item(form, "Draw", command).PerformClick();
						seen.Add(command + " " + edit.Enabled + " " + (form.Cursor == Cursors.Cross));
						// OnKeyPress is protected on Control, so it is called through reflection.
						typeof(Control).GetMethod("OnKeyPress", BindingFlags.Instance | BindingFlags.NonPublic)
							.Invoke(form, new object[] { new KeyPressEventArgs('a') });
						seen.Add("key " + edit.Enabled + " " + (form.Cursor == Cursors.Default));
					}
				}
				finally
				{
					// Exiting in finally stops a failed step from leaving the loop running
					// forever.
					Application.Exit();
				}
			});

			Assert.Equal(new[] { "Line False True", "key True True", "Poligon False True", "key True True", "Point False True", "key True True" }, seen);
		}

		[Fact]
		public void FileExitEndsTheProgram()
		{
			Form window = null;
			RunMain(form => { window = form; Item(form, "File", "Exit").PerformClick(); });

			// The title is read after Main has returned.
			Assert.Equal("EasyDraw", window.Text);
		}
	}
}
