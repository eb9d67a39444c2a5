// Stand-in for the CoreAudioApi library (Windows Core Audio endpoint lists): lists this machine's
// ALSA sound devices from /proc/asound (cards and pcm); a machine without them has none.
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;

namespace CoreAudioApi
{
    public enum EDataFlow
    {
        eRender,
        eCapture
    }

    public enum ERole
    {
        eMultimedia = 1
    }

    public enum EDeviceState
    {
        DEVICE_STATE_ACTIVE = 1
    }

    public class MMDevice
    {
        /// <summary>
        /// The sound card's name.
        /// </summary>
        public string AudioAdapterFriendlyName { get; internal set; }

        /// <summary>
        /// The device's name on its card.
        /// </summary>
        public string FriendlyName { get; internal set; }

        /// <summary>
        /// The ALSA name, hw:card,device.
        /// </summary>
        public string ID { get; internal set; }
    }

    public class MMDeviceCollection
    {
        private readonly List<MMDevice> devices;

        internal MMDeviceCollection(List<MMDevice> devices)
        {
            this.devices = devices;
        }

        public int Count
        {
            get { return devices.Count; }
        }

        public MMDevice this[int index]
        {
            get { return devices[index]; }
        }
    }

    public class MMDeviceEnumerator
    {
        /// <summary>
        /// The first device of that direction; there is none to give when the machine has none.
        /// </summary>
        public MMDevice GetDefaultAudioEndpoint(EDataFlow dataFlow, ERole role)
        {
            return List(dataFlow)[0];
        }

        public MMDeviceCollection EnumerateAudioEndPoints(EDataFlow dataFlow, EDeviceState dwStateMask)
        {
            return new MMDeviceCollection(List(dataFlow));
        }

        /// <summary>
        /// The devices that play (eRender) or capture (eCapture), from lines such as
        /// "00-00: ALC892 Analog : ALC892 Analog : playback 1 : capture 1" of /proc/asound/pcm.
        /// </summary>
        internal static List<MMDevice> List(EDataFlow dataFlow)
        {
            List<MMDevice> devices = new List<MMDevice>();
            if (!File.Exists("/proc/asound/pcm"))
                return devices;
            Dictionary<int, string> cards = new Dictionary<int, string>();
            foreach (string line in File.ReadAllLines("/proc/asound/cards"))
            {
                Match card = Regex.Match(line, @"^\s*(\d+) \[.*\]: .* - (.*)$");
                if (card.Success)
                    cards[int.Parse(card.Groups[1].Value)] = card.Groups[2].Value.Trim();
            }
            foreach (string line in File.ReadAllLines("/proc/asound/pcm"))
            {
                Match pcm = Regex.Match(line, @"^(\d+)-(\d+): [^:]*: ([^:]*)");
                if (!pcm.Success || !line.Contains(dataFlow == EDataFlow.eCapture ? ": capture" : ": playback"))
                    continue;
                int cardNumber = int.Parse(pcm.Groups[1].Value);
                string cardName;
                cards.TryGetValue(cardNumber, out cardName);
                devices.Add(new MMDevice { AudioAdapterFriendlyName = cardName, FriendlyName = pcm.Groups[3].Value.Trim(), ID = "hw:" + cardNumber + "," + int.Parse(pcm.Groups[2].Value) });
            }
            return devices;
        }
    }
}
