// Stand-in for the Simulink broker ObriNix.MRemoteSimServer: there is no Simulink here.
// The broker always starts, and it hands each value sent to a path back to whoever receives from that path.
using System.Collections.Generic;

namespace ObriNix
{
    public class MRemoteSimServer
    {
        private static MRemoteSimServer Instance;
        private readonly Dictionary<string, double> Values = new Dictionary<string, double>();

        public static MRemoteSimServer GetInstance()
        {
            if (Instance == null)
                Instance = new MRemoteSimServer();
            return Instance;
        }

        public bool RunServer()
        {
            return true;
        }

        public void HaltServer()
        {
            Values.Clear();
        }

        public void Send(double Value, string Path)
        {
            Values[Path] = Value;
        }

        public double Receive(string Path)
        {
            double Value;
            return Values.TryGetValue(Path, out Value) ? Value : 0.0;
        }
    }
}
