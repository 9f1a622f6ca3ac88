using System;
using System.Windows.Forms;

namespace ProgramDraw
{
	partial class MainForm
	{
		/// <summary>
		/// True while a draw command waits for its figure; any key press clears it.
		/// </summary>
		bool testDraw;
		MenuItem menuEdit;

		/// <summary>
		/// Builds the window's menu: File > Exit, Edit, Draw > Line, Poligon, Point.
		/// </summary>
		void MenuInitial()
		{
			MenuItem menuFile=new MenuItem("File");
			menuFile.MenuItems.Add("Exit", new EventHandler(MenuExit_Click));

			menuEdit=new MenuItem("Edit");

			MenuItem menuDraw=new MenuItem("Draw");
			menuDraw.MenuItems.Add("Line", new EventHandler(MenuDrawLine_Click));
			menuDraw.MenuItems.Add("Poligon", new EventHandler(MenuDrawPoligon_Click));
			menuDraw.MenuItems.Add("Point", new EventHandler(MenuDrawPoint_Click));

			Menu=new MainMenu(new MenuItem[] { menuFile, menuEdit, menuDraw });
		}
	}
}
