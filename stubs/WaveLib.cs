// Stand-in for the WaveLib.AudioMixer library (Windows wave mixer lists): lists this machine's
// ALSA sound devices from /proc/asound, as the CoreAudioApi stand-in does.
using System;
using System.Collections.Generic;
using System.Linq;
using CoreAudioApi;

namespace WaveLib.AudioMixer
{
    public enum MixerType
    {
        WaveIn,
        WaveOut
    }

    public class MixerDetail
    {
        /// <summary>
        /// Card and device name, as "card device".
        /// </summary>
        public string MixerName { get; internal set; }
    }

    public class Mixer : IDisposable
    {
        public Mixer(MixerType mixerType)
        {
            Devices = MMDeviceEnumerator.List(mixerType == MixerType.WaveIn ? EDataFlow.eCapture : EDataFlow.eRender)
                .Select(d => new MixerDetail { MixerName = d.AudioAdapterFriendlyName + " " + d.FriendlyName }).ToList();
        }

        public List<MixerDetail> Devices { get; private set; }

        public void Dispose()
        {
        }
    }
}
