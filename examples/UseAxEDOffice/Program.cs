using System;
using System.IO;
using System.Windows.Forms;
using AxEDOfficeLib;

/// <summary>
/// An example of a program that hosts AxEDOffice: it puts the control on a form, writes a Word
/// document, saves it, opens it again, handles the DocumentOpened event and prints one page.
/// </summary>
public static class Program
{
    [STAThread]
    public static void Main()
    {
        Form form = new Form { Text = "AxEDOffice example" };
        AxEDOffice office = new AxEDOffice { Dock = DockStyle.Fill };
        form.Controls.Add(office);
        office.DocumentOpened += (sender, e) => Console.WriteLine("DocumentOpened: " + office.GetDocumentName());
        form.Shown += (sender, e) =>
        {
            string path = Path.Combine(Path.GetTempPath(), "example.doc");
            office.NewWord();
            office.WordInsertText("Hello from AxEDOffice");
            office.WordInsertBreak(EDOfficeLib.WdBreakType.wdPageBreak);
            office.WordInsertText("Second page");
            Console.WriteLine("SaveAs: " + office.SaveAs(path));
            office.CloseDoc();
            office.Open(path);
            Console.WriteLine("Pages: " + office.WordGetPageCount());
            Console.WriteLine("PrintOut page 2: " + office.PrintOut(EDOfficeLib.WdPrintOutRange.wdPrintFromTo, 2, 2, null, 1));
            Console.WriteLine("Saved text: " + File.ReadAllText(path).Replace("\f", " | "));
            form.Close();
        };
        Application.Run(form);
    }
}
