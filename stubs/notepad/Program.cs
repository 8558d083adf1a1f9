// Stand-in for Windows' Notepad, which the product manager starts with a text file to show
// (WebSiteFrm's category check opens its err.txt with it). It shows the file, read-only.
using System.IO;
using System.Windows.Forms;

static class Notepad
{
    static void Main(string[] args)
    {
        var text = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill, Lines = File.ReadAllLines(args[0]) };
        var window = new Form { Text = Path.GetFileName(args[0]) + " - Notepad", Width = 640, Height = 480 };
        window.Controls.Add(text);
        Application.Run(window);
    }
}
