using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace dalmeraUtilAPI.Tests
{
    /// <summary>
    /// Answers the message boxes that the code under test shows (MsgBox is modal), as tests/Shared/Caixas.vb does:
    /// a timer on the test's thread ticks inside the modal loop, keeps the box's text and closes it.
    /// </summary>
    public sealed class Caixas : IDisposable
    {
        private readonly Timer relogio = new Timer { Interval = 100 };
        public readonly List<string> Textos = new List<string>();

        public Caixas()
        {
            relogio.Tick += (s, e) =>
            {
                foreach (Form f in Application.OpenForms.Cast<Form>().ToList())
                    if (f.GetType().Name == "MessageBoxForm")
                    {
                        // Mono keeps the message in a private field of its MessageBoxForm.
                        var campo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
                        Textos.Add(campo == null ? f.Text : (string)campo.GetValue(f));
                        f.Close();
                    }
            };
            relogio.Start();
        }

        public void Dispose() { relogio.Stop(); }
    }
}
