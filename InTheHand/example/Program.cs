/*
 * Reads optional arguments, prints what the library reports for the device and its owner, then
 * runs the registration dialog on the chosen expression. Arguments are read in one pass: "--owner"
 * followed by a value stores that value as the new owner name, and any other argument replaces the
 * expression, so the last one wins. A new name is saved before the owner is printed. The dialog is
 * modal, so the result is printed only after it closes.
 */
using System;
using System.Text;
using System.Windows.Forms;
using InTheHand;
using InTheHand.Windows.Forms;

// Shows what the InTheHand library reads from the device, then asks for a registration key.
// Usage: InTheHandExample.exe [--owner NAME] [EXPRESSION]
static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        string newName = null, expression = "c i + key +";
        for (int i = 0; i < args.Length; i++)
        {
            // When "--owner" is the last argument it has no value, so it falls through and becomes
            // the expression.
            if (args[i] == "--owner" && i + 1 < args.Length) newName = args[++i];
            else expression = args[i];
        }

        Device device = new Device();
        Console.WriteLine("Device name: " + device.Name);
        Console.WriteLine("Description: " + device.Description);
        Console.WriteLine("Device ID:   " + device.ID);

        Owner owner = new Owner();
        if (newName != null)
        {
            owner.Name = newName;
            owner.Save();
        }
        Console.WriteLine("Owner:       " + owner.Name);
        Console.WriteLine("Company:     " + owner.Company);
        Console.WriteLine("Address:     " + owner.Address);
        Console.WriteLine("Telephone:   " + owner.Telephone);
        Console.WriteLine("Email:       " + owner.Email);
        Console.WriteLine("Notes:       " + owner.Notes);

        // Encoding.ASCII turns each non-ASCII character into '?' before the form sees it.
        using (RegistrationForm form = new RegistrationForm(Encoding.ASCII.GetBytes(expression)))
        {
            form.ShowDialog();
            Console.WriteLine("IsRegistered: " + form.IsRegistered);
        }
    }
}
