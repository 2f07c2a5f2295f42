/*
 * Picks out the installed programs whose SoftwareName appears in the preinstalled list held by
 * software_uninstaller_API, and returns them in installed-list order. On any exception it logs via
 * write_error and returns an empty list.
 */
using SoftwareUninstaller;
using System.Collections.Generic;

namespace SimpleNinja
{
    class Repairs
    {
        public List<InstalledProgram> get_unwanted_apps()
        {
            try
            {
                List<InstalledProgram> unwanted_installed_softwares = new List<InstalledProgram>();
                // List<string>.Contains compares strings exactly and case-sensitively, so a name
                // that differs only in letter case is not picked.
                List<string> preinstalled_app_list = new List<string>(software_uninstaller_API.preinstalled_app_list);

                foreach (InstalledProgram program in software_uninstaller_API.installed_app_list)
                {
                    if (preinstalled_app_list.Contains(program.SoftwareName))
                    {
                        unwanted_installed_softwares.Add(program);
                    }
                }

                return unwanted_installed_softwares;
            }
            catch (System.Exception exec)
            {
                System_Ninja.API.write_error(exec);
                return new List<InstalledProgram>();
            }
        }
    }
}
