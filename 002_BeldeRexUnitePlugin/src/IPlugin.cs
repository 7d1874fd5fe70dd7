using System;

namespace BeldeRex.Unite.Plugin
{
	/// <summary>
	/// Carries the address a module asks the host to open; it is set once in the constructor and
	/// cannot be changed afterwards.
	/// </summary>
	public class OpenURLEventArgs : EventArgs
	{
		private string _URL;

		public OpenURLEventArgs(string url)
		{
			_URL = url;
		}

		public string URL
		{
			get { return _URL; }
		}
	}

	public interface IPlugin
	{
		public delegate void OpenURLEventHandler(object sender, OpenURLEventArgs e);
		/// <summary>
		/// Raised by a module to have the host open a web address instead of opening it itself.
		/// </summary>
		event OpenURLEventHandler OpenURL;

		public delegate void StartedEventHandler(object sender, System.EventArgs e);
		event StartedEventHandler Started;
		public delegate void StoppedEventHandler(object sender, System.EventArgs e);
		event StoppedEventHandler Stopped;

		/// <summary>
		/// Start de Plugin
		/// </summary>
		void Start();
		/// <summary>
		/// Stop de Plugin
		/// </summary>
		/// <param name="silent">Bij silent zal de Plugin zonder berichten stoppen</param>
		void Stop(bool silent = false);
		/// <summary>
		/// Reports whether the module is currently between Start and Stop.
		/// </summary>
		bool IsStarted { get; }
		/// <param name="language">De toe te passen taal</param>
		void Config(string language);
		/// <summary>
		/// Toon de info van de Plugin
		/// </summary>
		void About();
		/// <param name="language">De toe te passen taal</param>
		void SetLanguage(string language);

		/// <summary>
		/// Geeft de eigen naam van de Plugin terug
		/// </summary>
		string Naam();
		string Copyrights();
		/// <summary>
		/// Geeft een Menu terug om in het hoofdmenu op te nemen
		/// </summary>
		System.Windows.Forms.MenuItem MenuItems();
	} //interface IPlugin
}
