// Stands in for System.Speech under Mono, which has no speech engine: the synthesizer type that the
// main window keeps, so that the window loads. No voice can be made here: making a synthesizer fails,
// and the program goes on without spoken messages.
using System.Reflection;

[assembly: AssemblyVersion("4.0.0.0")]

namespace System.Speech.Synthesis
{
    public enum VoiceGender { NotSet = 0, Male = 1, Female = 2, Neutral = 3 }

    public sealed class SpeechSynthesizer : IDisposable
    {
        public SpeechSynthesizer() => throw new NotSupportedException("No speech engine under Mono");
        public int Volume { get; set; }
        public void SelectVoiceByHints(VoiceGender gender) { }
        public void Speak(string textToSpeak) { }
        public void Dispose() { }
    }
}
