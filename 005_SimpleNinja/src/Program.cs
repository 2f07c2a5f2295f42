using System;
using System.Collections.Generic;
using System.Linq;

namespace SimpleNinja
{
    /// <summary>
    /// Starts one job by its argument, as cleansync does: /CLEANSTARTUPS [/DRYRUN], /CLEANJUNK
    /// [/COMPREHENSIVE] or /UNWANTEDAPPS, and prints each item that the job returns on its own line.
    /// Any other argument, or none, does nothing.
    /// </summary>
    static class Program
    {
        internal static void Main(string[] args)
        {
            string option = args.Length > 1 ? args[1] : null;
            IEnumerable<string> items;
            switch (args.Length > 0 ? args[0] : null)
            {
                case "/CLEANSTARTUPS":
                    items = new Cleaners().CleanStartups(option == "/DRYRUN");
                    break;
                case "/CLEANJUNK":
                    items = new Cleaners().CleanJunk(option == "/COMPREHENSIVE");
                    break;
                case "/UNWANTEDAPPS":
                    items = new Repairs().get_unwanted_apps().Select(program => program.SoftwareName);
                    break;
                default:
                    return;
            }
            foreach (string item in items)
                Console.WriteLine(item);
        }
    }
}
