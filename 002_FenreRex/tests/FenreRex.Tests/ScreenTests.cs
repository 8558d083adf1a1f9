/*
 * Drives the program's forms in-process and checks the shipped setting files, INI reading and
 * writing, and the login that opens Main. The static helpers answer modal dialogs from a polling
 * timer, pump messages while waiting, and reach non-public fields and methods by reflection. The
 * other test classes import these helpers with using static, so they share the same
 * dialog-answering and reflection behaviour.
 */
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using FenreRex;
using FenreRex.Config;
using FenreRex.DAL;
using FenreRex.Function;
using Xunit;

// The product manager's screens, through their own code, against the SQL Server stand-in; the test
// folder holds the program's shipped files.
public class ScreenTests
{
    /// <summary>
    /// Folder of the running test executable; the shipped FormLayout and XMLConfig files are read
    /// relative to it.
    /// </summary>
    static readonly string Here = Application.StartupPath;

    // Answers every modal dialog the code opens with the given result while the action runs.
    internal static int Answering(DialogResult result, Action action) => Answering(f => f.DialogResult = result, action);

    // Hands every modal dialog the code opens to answer while the action runs; counts the dialogs.
    internal static int Answering(Action<Form> answer, Action action)
    {
        // A WinForms timer ticks on the UI thread only while messages are pumped. ShowDialog runs
        // its own message loop, so ticks still fire while a dialog is up, and setting DialogResult
        // closes that dialog.
        int answered = 0;
        var timer = new Timer { Interval = 50 };
        timer.Tick += (s, e) =>
        {
            // Snapshot with ToArray, because answering a dialog closes it and changes OpenForms
            // during the loop. A dialog still open on a later tick is counted again.
            foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                if (f.Modal) { answer(f); answered++; }
        };
        timer.Start();
        // Stopping in finally keeps the timer from answering dialogs opened after this call, even
        // when the action throws.
        try { action(); }
        finally { timer.Stop(); }
        return answered;
    }

    // Lets the program's windows work until the condition holds or the time is up.
    internal static void WaitUntil(Func<bool> done, int seconds)
    {
        DateTime until = DateTime.Now.AddSeconds(seconds);
        // Returns quietly when the time runs out, so the caller's next assertion is what reports a
        // timeout.
        while (DateTime.Now < until && !done())
        {
            // Pumping messages lets work that was posted back to the forms run while this loop
            // waits.
            Application.DoEvents();
            System.Threading.Thread.Sleep(50);
        }
    }

    /// <summary>
    /// Takes the first six hex digits of a new GUID, so Unique("T") gives something like "T3fa2b1",
    /// short enough for item numbers and names.
    /// </summary>
    internal static string Unique(string prefix) => prefix + Guid.NewGuid().ToString("N").Substring(0, 6);

    internal static void Click(Form form, string button)
    {
        // Passing true makes Find search nested containers; Single throws unless exactly one
        // Button has that name.
        form.Controls.Find(button, true).OfType<Button>().Single().PerformClick();
        Application.DoEvents();
    }

    /// <summary>
    /// GetField on the runtime type does not return private fields declared by base classes, which
    /// is why SimpleDialog's Fields is fetched through typeof(SimpleDialog). An unknown name gives
    /// null and then a NullReferenceException.
    /// </summary>
    internal static T Field<T>(object form, string name) =>
        (T)form.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(form);

    internal static System.Collections.Generic.IEnumerable<Control> AllControls(Control c) =>
        c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));

    internal static object Run(object target, string method, params object[] args)
    {
        // Exceptions thrown by the invoked method reach the caller wrapped in
        // TargetInvocationException.
        return target.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).Invoke(target, args);
    }

    [Fact]
    public void Start_ReadsTheShippedSettingsAsProgramAndMainDo()
    {
        Assert.Contains(new LayerOut(Here + "\\FormLayout\\DBSettings.ini").IniReadValue("InitStatus", "HasInit"), new[] { "0", "1" });
        Assert.Equal("12", new LayerOut(Here + "\\FormLayout\\BaseSet.ini").IniReadValue("PageSize", "value"));
        Assert.Equal("中文品名", new LayerOut(Here + "\\FormLayout\\列名设置.ini").IniReadValue("Prd_CName", "Title"));
        var language = new XmlControl(Here + "//XMLConfig//LanguageSet.xml");
        Assert.Equal("1", language.read("TreeSeting", "Language", "value"));
        Assert.Equal("Server", new XmlControl(Here + "//XMLConfig//ProductSet.xml").read("Product", "Dir", "value"));

        // A fresh temp file, deleted in finally, so the writes below never touch the shipped INI
        // files.
        string ini = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".ini");
        try
        {
            var lo = new LayerOut(ini);
            // A file that does not exist yet reads as an empty string.
            Assert.Equal("", lo.IniReadValue("InitStatus", "HasInit"));
            lo.IniWriteValue("InitStatus", "HasInit", "0");
            lo.IniWriteValue("Other", "Key", "v");
            // This writes the same section and key in other letter case; the read of "1" below
            // shows that it replaced the earlier "0".
            lo.IniWriteValue("initstatus", "HASINIT", "1");
            Assert.Equal("1", lo.IniReadValue("InitStatus", "HasInit"));
            Assert.Equal("v", lo.IniReadValue("Other", "Key"));
        }
        finally { File.Delete(ini); }
    }

    [Fact]
    public void Login_RefusesAWrongPassword_AndOpensMainForTheRightOne()
    {
        using (var login = new Login())
        {
            login.Show();
            // The first text box takes the operator number and the second the password, in the
            // order SimpleDialog's Fields panel holds them.
            var inputs = ((Control)typeof(SimpleDialog).GetField("Fields", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(login)).Controls.OfType<TextBox>().ToArray();
            inputs[0].Text = "sys";
            inputs[1].Text = "wrong";
            // A wrong password shows exactly one message box, and the login form stays visible.
            Assert.Equal(1, Answering(DialogResult.OK, () => Run(login, "LogIn")));
            Assert.True(login.Visible);

            inputs[1].Text = "admin";
            Run(login, "LogIn");
            Main main = Application.OpenForms.OfType<Main>().Single();
            // Lets the login form's hiding take effect before Visible is checked.
            Application.DoEvents();
            Assert.False(login.Visible);
            Assert.StartsWith("示例贸易有限公司", main.Text);
            Assert.Equal("sys", Operator.current.OpNo);
            // Disposing Main keeps it out of OpenForms for later tests, whose Single() lookups
            // would otherwise fail.
            main.Dispose();
        }
    }
}
