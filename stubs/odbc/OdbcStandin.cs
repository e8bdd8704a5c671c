// Stand-in for what Mono's System.Data lacks: OdbcConnection.GetSchema reads the embedded resource
// System.Data.Odbc.OdbcMetaData.xml, which Mono doesn't ship. This assembly embeds one and answers
// the runtime's ResourceResolve event for that name with itself.
//
// Started as "mono OdbcStandin.exe path/to/program.exe [arguments]", it runs the program in an
// AppDomain named after the program's exe, with the program's folder as its base and the handler
// registered inside it, so that the program sees its own name as the domain's friendly name.
using System;
using System.IO;
using System.Linq;
using System.Reflection;

namespace OdbcStandin
{
    public class MetaDataResolver : MarshalByRefObject
    {
        const string ResourceName = "System.Data.Odbc.OdbcMetaData.xml";

        /// <summary>Created inside the program's domain, it registers the handler there.</summary>
        public MetaDataResolver()
        {
            Register();
        }

        public static void Register()
        {
            AppDomain.CurrentDomain.ResourceResolve += (sender, args) =>
                args.Name == ResourceName ? typeof(MetaDataResolver).Assembly : null;
        }
    }

    static class Launcher
    {
        static int Main(string[] args)
        {
            string exe = Path.GetFullPath(args[0]);
            var setup = new AppDomainSetup { ApplicationBase = Path.GetDirectoryName(exe) };
            AppDomain domain = AppDomain.CreateDomain(Path.GetFileName(exe), null, setup);
            Assembly self = typeof(MetaDataResolver).Assembly;
            domain.CreateInstanceFrom(self.Location, typeof(MetaDataResolver).FullName);
            return domain.ExecuteAssembly(exe, args.Skip(1).ToArray());
        }
    }
}
