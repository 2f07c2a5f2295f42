/*
 * Wraps two System_Ninja cleanup calls so that any exception is logged via write_error and becomes
 * an empty list, which makes a failed run look like one that found nothing.
 */
using System.Collections.Generic;

namespace SimpleNinja
{
    class Cleaners
    {
        public List<string> CleanStartups(bool dry_run)
        {
            try
            {
                return System_Ninja.API.DeleteJunkStartups(dry_run);
            }
            catch (System.Exception exec)
            {
                System_Ninja.API.write_error(exec);
                return new List<string>();
            }
        }

        public List<string> CleanJunk(bool comprehensive)
        {
            try
            {
                // The first argument is fixed at true; only comprehensive comes from the caller.
                return System_Ninja.UI.CleanJunkFiles(true, comprehensive);
            }
            catch (System.Exception exec)
            {
                System_Ninja.API.write_error(exec);
                return new List<string>();
            }
        }
    }
}
