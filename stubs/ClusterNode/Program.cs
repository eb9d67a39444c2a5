// Stand-in for a DX cluster node (telnet) on this machine.
// Usage: mono ClusterNode.exe [PORT]
//   PORT  port on 127.0.0.1, default 7300
// A user connecting is asked "Please enter your call: "; the first line is the call.
// Commands, one a line (letter case ignored):
//   DX freq call comment   freq in kHz; the spot goes to every logged-in user as a "DX de" line
//   SH/DX                  lists the spots held, newest first
//   BYE                    ends the connection
// "DX de" line columns: spotter with ":" at 6 (10 wide), freq at 17 (8, right-aligned),
// call at 26 (13), comment at 40 (24), time "HHMMZ" at 70.
// Listing line columns: freq at 0 (9, right-aligned), call at 10 (11), date "dd-MMM-yyyy"
// at 22, time "HHMMZ" at 34, comment at 41 (24), then "<spotter>".
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace ClusterNode
{
    class Spot
    {
        public string Freq, Call, Comment, Spotter;
        public DateTime Time;
    }

    class User
    {
        public string Call;
        public StreamWriter Writer;
    }

    static class Program
    {
        const string NodeCall = "NODE";
        static readonly object sync = new object();
        static readonly List<User> users = new List<User>();
        static readonly List<Spot> spots = new List<Spot>();

        static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 7300;
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("DX cluster stand-in listening on 127.0.0.1:" + port);
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                var t = new Thread(() => Serve(client));
                t.IsBackground = true;
                t.Start();
            }
        }

        static void Serve(TcpClient client)
        {
            var user = new User();
            try
            {
                NetworkStream stream = client.GetStream();
                var reader = new StreamReader(stream, Encoding.ASCII);
                user.Writer = new StreamWriter(stream, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };

                Send(user, "Please enter your call: ", false);
                string line = reader.ReadLine();
                if (line == null || line.Trim() == "") return;
                user.Call = line.Trim().ToUpperInvariant();
                lock (sync) users.Add(user);
                Console.WriteLine(user.Call + " logged in");
                Send(user, "Hello " + user.Call + ", this is " + NodeCall + ", a stand-in DX cluster node", true);

                while ((line = reader.ReadLine()) != null)
                {
                    line = line.Trim();
                    if (line == "") continue;
                    Console.WriteLine(user.Call + ": " + line);
                    // Only BYE, SH/DX (or SHOW/DX) and DX are handled here. A real cluster node
                    // accepts many more commands, such as ANNOUNCE or SET, while here any other
                    // command gets the not-known reply.
                    string[] words = line.Split(new[] { ' ' }, 4, StringSplitOptions.RemoveEmptyEntries);
                    string cmd = words[0].ToUpperInvariant();
                    if (cmd == "BYE")
                    {
                        Send(user, "73 " + user.Call + " de " + NodeCall, true);
                        break;
                    }
                    else if (cmd == "SH/DX" || cmd == "SHOW/DX")
                        ShowDx(user);
                    else if (cmd == "DX")
                        AddSpot(user, words);
                    else
                        Send(user, "Sorry, command not known: " + line, true);
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            finally
            {
                lock (sync) users.Remove(user);
                client.Close();
                if (user.Call != null) Console.WriteLine(user.Call + " disconnected");
            }
        }

        static void AddSpot(User user, string[] words)
        {
            double khz;
            if (words.Length < 3 || !double.TryParse(words[1], NumberStyles.Float, CultureInfo.InvariantCulture, out khz) || khz <= 0)
            {
                Send(user, "Usage: DX freq call comment (freq in kHz)", true);
                return;
            }
            var spot = new Spot
            {
                Freq = khz.ToString("0.0", CultureInfo.InvariantCulture),
                Call = words[2].ToUpperInvariant(),
                Comment = words.Length > 3 ? words[3] : "",
                Spotter = user.Call,
                Time = DateTime.UtcNow
            };
            string dxde = "DX de " + Fit(spot.Spotter + ":", 10) + " " + Fit(spot.Freq, 8, true) + " "
                + Fit(spot.Call, 13) + " " + Fit(spot.Comment, 24) + "      " + spot.Time.ToString("HHmm", CultureInfo.InvariantCulture) + "Z";
            User[] all;
            lock (sync)
            {
                spots.Add(spot);
                all = users.ToArray();
            }
            foreach (User u in all)
            {
                try { Send(u, dxde, true); }
                catch (IOException) { }
                catch (ObjectDisposedException) { }
            }
        }

        static void ShowDx(User user)
        {
            Spot[] held;
            lock (sync) held = spots.ToArray();
            // Every spot held is listed, newest first, and spots are never dropped. A real cluster
            // node's SH/DX shows only a limited number of recent spots unless asked for more.
            for (int i = held.Length - 1; i >= 0; i--)
            {
                Spot s = held[i];
                Send(user, Fit(s.Freq, 9, true) + " " + Fit(s.Call, 11) + " "
                    + s.Time.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture) + " "
                    + s.Time.ToString("HHmm", CultureInfo.InvariantCulture) + "Z  "
                    + Fit(s.Comment, 24) + " <" + s.Spotter + ">", true);
            }
        }

        // Pads or cuts text to a fixed width.
        static string Fit(string text, int width, bool right = false)
        {
            if (text.Length > width) text = text.Substring(0, width);
            return right ? text.PadLeft(width) : text.PadRight(width);
        }

        static void Send(User user, string text, bool line)
        {
            lock (user)
            {
                if (line) user.Writer.WriteLine(text);
                else user.Writer.Write(text);
            }
        }
    }
}
