/*
 * Reads an XML file into a WelneTra whose Items list holds Version entries of version, URL and
 * release-notes strings. A missing file gives an empty WelneTra, and Versions copies between an
 * array and Items, which XmlSerializer reaches only through that property.
 */
using System;
using System.Collections;
using System.IO;
using System.Xml;
using System.Xml.Serialization;

namespace WelneTra.Update
{
	public class WelneTra
	{
		/// <summary>
		/// XmlSerializer skips Items and fills it through the Versions setter instead.
		/// </summary>
		[XmlIgnore()]
		public ArrayList Items = null;

		public WelneTra() : base()
		{
			Items = new ArrayList();
		}


		private Version AddVersion()
		{
			Version newVersion = new Version();
			Items.Add(newVersion);
			return newVersion;
		}

		public bool HaveVersion
		{
			get
			{
				return (Items.Count > 0);
			}
		}

		public Version[] Versions
		{
			get
			{
				// The array is a new one, so replacing its elements leaves Items unchanged.
				Version[] result = new Version[Items.Count];
				Items.CopyTo(result);
				return result;
			}
			set
			{
				// Setting null leaves an empty list.
				Items.Clear();
				if (value != null)
				{
					foreach (var version in value)
					{
						Items.Add(version);
					}
				}
			}
		}
	}
	public class SerializableData
	{

		public SerializableData()
		{
		}


		public static object Load(string filename)
		{
			if (!File.Exists(filename))
			{
				// A missing file yields an empty WelneTra, so HaveVersion is false rather than an
				// exception being thrown.
				return new WelneTra();
			}
			object result;

			FileStream r = new FileStream(filename, FileMode.Open, FileAccess.Read);
			var serializer = new XmlSerializer(typeof(WelneTra));
			XmlReaderSettings settings = new XmlReaderSettings();
			// With DTDs prohibited and no resolver, the reader fetches no external entities.
			settings.DtdProcessing = DtdProcessing.Prohibit;
			settings.XmlResolver = null;
			using (XmlReader reader = XmlReader.Create(r, settings))
			{
				result = serializer.Deserialize(reader);
			}
			r.Close();
			return result;
		}
	}

	public class Version
	{

		public string AvailableVersion;
		public string ApplicationURL;
		public string ReleaseNotes;

		public Version()
		{
		}
	}

}
