// Stand-in for the framework's System.ServiceProcess.ServiceController, which needs the Windows
// service control manager. It reads a machine's services from the plain text file that the
// environment variable ZENVAVEX_SERVICES names: one service a line, "name<TAB>display name<TAB>Running"
// (or Stopped). The machine name is not used: the file stands for the machine asked for.
using System;
using System.IO;
using System.Linq;

namespace System.ServiceProcess
{
    public enum ServiceControllerStatus { Stopped, Running }

    public class ServiceController
    {
        public string ServiceName { get; private set; }
        public string DisplayName { get; private set; }
        public ServiceControllerStatus Status { get; private set; }

        public static ServiceController[] GetServices(string machineName)
        {
            return File.ReadAllLines(Environment.GetEnvironmentVariable("ZENVAVEX_SERVICES"))
                .Where(line => line.Trim().Length > 0)
                .Select(line => line.Split('\t'))
                .Select(fields => new ServiceController
                {
                    ServiceName = fields[0],
                    DisplayName = fields[1],
                    Status = (ServiceControllerStatus)Enum.Parse(typeof(ServiceControllerStatus), fields[2].Trim(), true)
                })
                .ToArray();
        }
    }
}
