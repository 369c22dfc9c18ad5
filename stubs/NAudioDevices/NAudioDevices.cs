// STAND-IN, NOT THE REAL LIBRARY. Sound devices cannot run on this machine, so this project stands in for
// the device classes of NAudio that DaltaRex calls (WaveIn, WasapiCapture, MMDeviceEnumerator, MMDevice,
// DataFlow, DeviceState, WaveOut). Written from the callers (FrmVoiceRecorder, FrmPlaySound) against the
// interfaces of the real NAudio.Core 2.2.1 package (IWaveIn, IWavePlayer), which this project references.
// The stand-in microphone delivers a generated 440 Hz tone as real PCM buffers in the requested format,
// one buffer every 100 ms from its own thread; the stand-in player reads its provider at the same real-time
// pace from its own thread and throws the samples away.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Threading;
using NAudio.CoreAudioApi;

namespace NAudio.Wave
{
    /// <summary>Runs step(tick) every 100 ms of real time on its own thread until Stop or until step returns
    /// false, then calls ended (with the exception that ended it, if any) from that thread.</summary>
    internal sealed class PacedLoop
    {
        public const int TicksPerSecond = 10;
        private volatile bool stopRequested;

        public PacedLoop(string name, Func<long, bool> step, Action<Exception> ended)
        {
            var thread = new Thread(() =>
            {
                Exception error = null;
                try
                {
                    var clock = Stopwatch.StartNew();
                    for (long tick = 1; !stopRequested; tick++)
                    {
                        long wait = tick * 1000 / TicksPerSecond - clock.ElapsedMilliseconds;
                        if (wait > 0) Thread.Sleep((int)wait);
                        if (stopRequested || !step(tick)) break;
                    }
                }
                catch (Exception e) { error = e; }
                ended(error);
            }) { IsBackground = true, Name = name };
            thread.Start();
        }

        public void Stop() => stopRequested = true;
    }

    /// <summary>Stand-in capture device shared by WaveIn and WasapiCapture: records a 440 Hz sine tone.</summary>
    public abstract class ToneCaptureDevice : IWaveIn
    {
        private PacedLoop loop;
        private long framesDone;

        protected ToneCaptureDevice(WaveFormat format) { WaveFormat = format; }

        public WaveFormat WaveFormat { get; set; }
        public event EventHandler<WaveInEventArgs> DataAvailable;
        public event EventHandler<StoppedEventArgs> RecordingStopped;

        public void StartRecording()
        {
            if (loop != null) throw new InvalidOperationException("Already recording");
            var format = WaveFormat;
            int bytesPerSample = format.BitsPerSample / 8;
            bool isFloat = format.Encoding == WaveFormatEncoding.IeeeFloat && format.BitsPerSample == 32;
            if (!isFloat && (format.Encoding != WaveFormatEncoding.Pcm || format.BitsPerSample % 8 != 0 || bytesPerSample < 1 || bytesPerSample > 4))
                throw new ArgumentException("Unsupported wave format for recording: " + format);
            framesDone = 0;
            loop = new PacedLoop("Stand-in microphone", tick =>
            {
                long frames = tick * format.SampleRate / PacedLoop.TicksPerSecond - framesDone;
                var buffer = new byte[frames * format.BlockAlign];
                int pos = 0;
                for (long i = 0; i < frames; i++, framesDone++)
                {
                    double sample = 0.3 * Math.Sin(2 * Math.PI * 440 * framesDone / format.SampleRate);
                    for (int c = 0; c < format.Channels; c++)
                    {
                        if (isFloat) BitConverter.GetBytes((float)sample).CopyTo(buffer, pos);
                        else
                        {
                            long value = (long)(sample * ((1L << (format.BitsPerSample - 1)) - 1));
                            if (bytesPerSample == 1) value += 128; // 8-bit PCM is unsigned
                            for (int b = 0; b < bytesPerSample; b++) buffer[pos + b] = (byte)(value >> (8 * b));
                        }
                        pos += bytesPerSample;
                    }
                }
                DataAvailable?.Invoke(this, new WaveInEventArgs(buffer, buffer.Length));
                return true;
            }, error =>
            {
                loop = null;
                RecordingStopped?.Invoke(this, new StoppedEventArgs(error));
            });
        }

        /// <summary>Asks the device to stop; RecordingStopped follows from the device's thread.</summary>
        public void StopRecording() => loop?.Stop();

        public void Dispose() => StopRecording();
    }

    /// <summary>Stand-in for the waveIn capture device; default format 8000 Hz, 16-bit, mono.</summary>
    public class WaveIn : ToneCaptureDevice
    {
        public WaveIn() : base(new WaveFormat(8000, 16, 1)) { }
    }

    /// <summary>Stand-in output device: plays (reads and discards) the provider at real-time pace.
    /// PlaybackStopped comes at the end of the stream or after Stop, through the SynchronizationContext
    /// current when the player was made (the UI thread in a form), else from the player's own thread.</summary>
    public class WaveOut : IWavePlayer
    {
        private readonly SynchronizationContext context = SynchronizationContext.Current;
        private IWaveProvider provider;
        private PacedLoop loop;

        public float Volume { get; set; } = 1f;
        public PlaybackState PlaybackState { get; private set; } = PlaybackState.Stopped;
        public WaveFormat OutputWaveFormat => provider?.WaveFormat;
        public event EventHandler<StoppedEventArgs> PlaybackStopped;

        public void Init(IWaveProvider waveProvider) { provider = waveProvider; }

        public void Play()
        {
            if (provider == null) throw new InvalidOperationException("Must call Init first");
            if (PlaybackState == PlaybackState.Paused) PlaybackState = PlaybackState.Playing;
            if (loop != null) return;
            var format = provider.WaveFormat;
            int bytesPerTick = Math.Max(format.BlockAlign, format.AverageBytesPerSecond / PacedLoop.TicksPerSecond / format.BlockAlign * format.BlockAlign);
            var buffer = new byte[bytesPerTick];
            PlaybackState = PlaybackState.Playing;
            PacedLoop mine = null;
            mine = loop = new PacedLoop("Stand-in speakers", tick =>
                PlaybackState == PlaybackState.Paused || provider.Read(buffer, 0, buffer.Length) > 0,
                error =>
                {
                    if (loop == mine) { loop = null; PlaybackState = PlaybackState.Stopped; }
                    var args = new StoppedEventArgs(error);
                    if (context != null) context.Post(_ => PlaybackStopped?.Invoke(this, args), null);
                    else PlaybackStopped?.Invoke(this, args);
                });
        }

        public void Pause() { if (PlaybackState == PlaybackState.Playing) PlaybackState = PlaybackState.Paused; }

        public void Stop()
        {
            loop?.Stop();
            loop = null;
            PlaybackState = PlaybackState.Stopped;
        }

        public void Dispose() => Stop();
    }
}

namespace NAudio.CoreAudioApi
{
    public enum DataFlow { Render, Capture, All }

    [Flags]
    public enum DeviceState { Active = 1, Disabled = 2, NotPresent = 4, Unplugged = 8, All = 15 }

    /// <summary>Stand-in audio endpoint; the combo box shows FriendlyName.</summary>
    public class MMDevice
    {
        internal MMDevice(string friendlyName, DataFlow dataFlow) { FriendlyName = friendlyName; DataFlow = dataFlow; }
        public string FriendlyName { get; }
        public DataFlow DataFlow { get; }
        public DeviceState State => DeviceState.Active;
        public override string ToString() => FriendlyName;
    }

    /// <summary>Lists the stand-in endpoints: one microphone and one pair of speakers, both active.</summary>
    public class MMDeviceEnumerator
    {
        private static readonly MMDevice[] Devices =
        {
            new MMDevice("Stand-in microphone (440 Hz tone)", DataFlow.Capture),
            new MMDevice("Stand-in speakers", DataFlow.Render),
        };

        public IEnumerable<MMDevice> EnumerateAudioEndPoints(DataFlow dataFlow, DeviceState stateMask) =>
            Devices.Where(d => (dataFlow == DataFlow.All || d.DataFlow == dataFlow) && (stateMask & d.State) != 0).ToList();
    }

    /// <summary>Stand-in WASAPI capture from a chosen device; default format 44100 Hz, 16-bit, stereo.</summary>
    public class WasapiCapture : NAudio.Wave.ToneCaptureDevice
    {
        public WasapiCapture(MMDevice captureDevice) : base(new NAudio.Wave.WaveFormat(44100, 16, 2))
        {
            if (captureDevice == null || captureDevice.DataFlow != DataFlow.Capture)
                throw new ArgumentException("Not a capture device", nameof(captureDevice));
        }
    }
}
