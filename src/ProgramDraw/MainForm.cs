/*
 * Main window of a drawing program: picking any draw menu item enters drawing mode, which disables
 * the Edit menu and shows a cross cursor, and any key press leaves it.
 */
using System;
using System.Windows.Forms;

namespace ProgramDraw
{
	partial class MainForm : Form
	{
		public MainForm()
		{
			testDraw=false;

			Text = "EasyDraw";

			MenuInitial();
		}

		public static void Main(string[] args)
		{
			Application.Run(new MainForm());
		}

		// Events..
		void MenuExit_Click(object sender, EventArgs e)
		{
			Application.Exit();
		}
		void MenuDrawLine_Click(object sender, EventArgs e)
		{
			// Line, polygon and point handlers set the same state, so drawing mode does not record
			// which shape was picked.
			menuEdit.Enabled=false;
			testDraw=true;
			this.Cursor=Cursors.Cross;
		}
		void MenuDrawPoligon_Click(object sender, EventArgs e)
		{
			menuEdit.Enabled=false;
			testDraw=true;
			this.Cursor=Cursors.Cross;
		}
		void MenuDrawPoint_Click(object sender, EventArgs e)
		{
			menuEdit.Enabled=false;
			testDraw=true;
			this.Cursor=Cursors.Cross;
		}
		
		protected override void OnMouseDown(MouseEventArgs e)
		{
		}
		
		protected override void OnKeyPress(KeyPressEventArgs e)
		{
			// The Edit menu and cursor are reset on every key press, even when not drawing.
			if(testDraw)
				testDraw=false;
			menuEdit.Enabled=true;
			this.Cursor=Cursors.Default;
		}
	}
}
