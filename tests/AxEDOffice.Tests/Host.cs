using System;
using System.Collections;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using AxEDOfficeLib;

/// <summary>
/// A form that holds AxEDOffice as a program that hosts it would, shown, with a folder of its own
/// for files; and the answers to the dialogs that the control opens.
/// </summary>
public sealed class Host : IDisposable
{
    public readonly Form Form = new Form();
    public readonly AxEDOffice Office = new AxEDOffice();
    public readonly string Folder = Path.Combine(Path.GetTempPath(), "AxEDOfficeTests" + Guid.NewGuid().ToString("N"));

    public Host(Action<AxEDOffice> beforeShown = null)
    {
        Directory.CreateDirectory(Folder);
        ((ISupportInitialize)Office).BeginInit();
        Form.Controls.Add(Office);
        ((ISupportInitialize)Office).EndInit();
        if (beforeShown != null)
        {
            beforeShown(Office);
        }
        Form.Show();
    }

    /// <summary>The application stand-in, late bound.</summary>
    public dynamic Application
    {
        get { return Office.GetApplication(); }
    }

    public string PathOf(string name)
    {
        return Path.Combine(Folder, name);
    }

    public string Write(string name, string content)
    {
        File.WriteAllText(PathOf(name), content);
        return PathOf(name);
    }

    public void Dispose()
    {
        Form.Close();
        Directory.Delete(Folder, true);
    }

    /// <summary>Makes the call and hands the dialog that it opens to answer.</summary>
    public static T Answer<T>(Func<T> call, Action<Form> answer)
    {
        using (Timer timer = new Timer { Interval = 50 })
        {
            timer.Tick += (sender, e) =>
            {
                Form dialog = new ArrayList(System.Windows.Forms.Application.OpenForms).Cast<Form>().FirstOrDefault(f => f.Modal && f.Visible);
                if (dialog != null)
                {
                    timer.Stop();
                    answer(dialog);
                }
            };
            timer.Start();
            return call();
        }
    }

    public static Control Find(Control parent, string text)
    {
        return parent.Controls.Cast<Control>().FirstOrDefault(c => c.Text == text);
    }

    public static void Press(Form dialog, string text)
    {
        ((Button)Find(dialog, text)).PerformClick();
    }

    /// <summary>Types a path beside "File name:" in Mono's file dialog and presses Open or Save.</summary>
    public static Action<Form> FileName(string path)
    {
        return dialog =>
        {
            Control label = Find(dialog, "File name:");
            dialog.Controls.OfType<ComboBox>().First(c => c.Top == label.Top).Text = path;
            ((Button)(Find(dialog, "Open") ?? Find(dialog, "Save"))).PerformClick();
        };
    }
}
