// Example of part 006's ContextWebService: logs in to an LMS's Context service, lists each
// learning context the user can see with its name and the person ids of its instructors, and
// logs out. A refused login prints the service's fault.
// Usage: ContextExample.exe <service URL> <user> <password>
using System;
using System.IO;
using System.Web.Services.Protocols;

namespace ContextExample {
    public static class Program {
        public static int Main(string[] args) {
            if (args.Length != 3) {
                Console.Error.WriteLine("Usage: ContextExample.exe <service URL> <user> <password>");
                return 2;
            }
            return Run(args[0], args[1], args[2], Console.Out);
        }

        public static int Run(string url, string user, string password, TextWriter output) {
            ContextWebService service = new ContextWebService(url);
            SessionVO session;
            try {
                session = service.login(user, password, "");
            } catch (SoapException ex) {
                output.WriteLine("Login refused: " + ex.Message);
                return 1;
            }
            try {
                foreach (long id in service.getLearningContextIDs(session) ?? new long[0]) {
                    LearningCtxtVO context = service.getLearningContext(session, id);
                    long[] instructors = service.getInstructorPersonIDs(session, id) ?? new long[0];
                    output.WriteLine("{0}  {1}  instructors: {2}", id, context.name, string.Join(", ", instructors));
                }
            } finally {
                service.logout(session);
            }
            return 0;
        }
    }
}
