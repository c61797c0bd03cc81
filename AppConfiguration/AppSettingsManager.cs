using System;
using System.Windows.Forms;
using System.IO;
using System.Xml;
using System.Configuration;

namespace AppConfiguration
{
	public class AppSettingsManager
	{		
    private static AppSettingsManager asm = null;

    private XmlDocument xml;
		private XmlElement appSettingsElement;
		private string configFileName = null;
		private bool dirty = false;

		/// <summary>
		/// Constructs an instance of the <code>AppSettingsManager</code> object using the default
		/// configuration file.
		/// </summary>
		public AppSettingsManager() 
		{
			// The default file is the executable path with ".config" appended, which is the
			// standard location of a .NET application's config file.
			configFileName = Application.ExecutablePath + ".config";
			Init();
		}	

    /// <summary>
    /// Lazily creates one shared instance; this check is not locked, so two threads calling at once
    /// could each create an instance.
    /// </summary>
    public static AppSettingsManager GetDefaultManager()
    {
      if(asm == null)
      {
        asm = new AppSettingsManager();
      }

      return asm;
    }

		/// <summary>
		/// Constructs an instance of the <code>AppSettingsManager</code> object using the
		/// specified configuration file.
		/// </summary>
		/// <param name="configFile">The name of the configuration file to use (including full
		/// path).</param>
		public AppSettingsManager(string configFile) 
		{
			configFileName = configFile;
			Init();
		}

    public XmlElement GetSingleElement(string xpath)
    {
      XmlElement singleXmlElement = null;

      if(xml != null && xpath != null)
      {
        singleXmlElement = (xml.SelectSingleNode(xpath) as XmlElement);
      }

      return singleXmlElement;
    }

		/// <summary>
		/// Indicates whether modifications to the settings file(s) exist.
		/// </summary>
		public bool Dirty
		{
			get { return dirty; }
			set { dirty = value; }
		}

		private void Init() 
		{
			// A missing file fails construction at once instead of producing a manager with no
			// document.
			if (File.Exists(configFileName) == false)
			{
				// Could not find the configuration file.
				throw new ApplicationException("This application (" + Application.ExecutablePath + " has no configuration file.");
			}
			else 
			{
				try 
				{
					// Load the configuration file.
          xml = new XmlDocument();
					xml.Load(configFileName);
					// Get a reference to the configuration/appSettings node.
					appSettingsElement = (xml.SelectSingleNode("//configuration/appSettings") as XmlElement);
					// When the file has no appSettings section, one is appended under the root
					// element in memory; it reaches disk only once a later change marks the
					// document dirty.
					if (appSettingsElement == null) 
					{
						// There wasn't one so let's create one.
						appSettingsElement = xml.CreateElement("appSettings");
						xml.DocumentElement.AppendChild(appSettingsElement);
					}
				}
				catch (Exception ex)
				{
					// There was a problem loading the file.
					throw new ApplicationException("Unable to load the configuration file for this application.", ex);
				}
			}
		}
		
		/// <summary>
		/// Gets the value setting for the specified key.
		/// </summary>
		/// <param name="aKey">The name of the key to retrieve.</param>
		/// <returns>A <code>string</code> that represents the value of the setting.  Returns
		/// <code>null</code> if the key does not exist.</returns>
		public string GetValue(string aKey) 
		{
      XmlElement settingElement = this._GetSettingsElement(aKey);
			if (settingElement != null)
				return settingElement.GetAttribute("value");
			else
				return null;
		}

		/// <summary>
		/// Gets the value setting for the specified key then converts it to the specified type.
		/// </summary>
		/// <param name="aKey">The name of the key to retrieve.</param>
		/// <param name="aType">The type to convert the value to.</param>
		/// <returns>The value of the setting converted to the correct type.  Returns
		/// <code>null</code> if the key does not exist.</returns>
		public object GetValue(string aKey, Type aType) 
		{
			// Get the original type as a string.
			string value = GetValue(aKey);

			if (value != null) 
			{
				try
				{
          if(aType == typeof(string))
          {
            // Only string requests are decoded; other target types convert the raw stored text.
            return _decodeCommas(value);
          }
          else
          {
            return Convert.ChangeType(value, aType);
          }
				}
				catch (Exception ex) 
				{
					throw ex;
				}
			} 
			else
			{
				return null;	// the key didn't exist
			}
		}

		/// <summary>
		/// Retrieves all values associated with the specified key.
		/// </summary>
		/// <param name="aKey">The key to retrieve.</param>
		/// <param name="aType">The type to convert all the values to</param>
		/// <returns>An <code>array of object</code> containing the values converted to the
		/// specified type.</returns>
		public object[] GetValues(string aKey, Type aType) 
		{		
			// Break the comma delimited setting into its individual parts.
			string[] values = _GetValues(aKey);

			// Loop through the list.
			if (values != null) 
			{
				object[] retVal = new object[values.Length];

				try
				{
					// Convert each value and save it in the return values.
					for (int i = 0; i < values.Length; i++)
					{
						retVal[i] = Convert.ChangeType(values[i], aType);
					}

					return retVal;
				}
				catch (Exception ex) 
				{
					throw ex;
				}
			}
			else
			{
				return null;	// the key didn't exist
			}
		}

		/// <summary>
		/// Determines if the specified key exists in the configuration file.
		/// </summary>
		/// <param name="aKey">The key to search for.</param>
		/// <returns><code>true</code> if the specified key exists.  Otherwise, returns
		/// <code>false</code>.</returns>
		public bool KeyExists(string aKey) 
		{			
			XmlElement settingElement = this._GetSettingsElement(aKey);
			if (settingElement == null)
				return false;
			else
				return true;	
		}

		/// <summary>
		/// Determines if the specified value exists in the comma delimited list stored under the
		/// specified key.
		/// </summary>
		/// <param name="aKey">The key to retrieve.</param>
		/// <param name="aValue">The value to search for.</param>
		/// <returns><code>true</code> if the specified value exists within the key.  Otherwise,
		/// returns <code>false</code>.</returns>
		public bool ValueExists(string aKey, object aValue) 
		{
			string myKey;
			
			try
			{
				myKey = (string) Convert.ChangeType(aValue, TypeCode.String);
			}
			catch (Exception ex)
			{
				throw ex;
			}

			// Get the list of values for this key.
			string[] values = _GetValues(aKey);

			if (values != null)
			{
				// Search for the specified value.
				if (Array.IndexOf(values, myKey.Trim() ) == -1)
					return false;
				else
					return true;
			}
			else
			{
				return false;	// the key didn't exist
			}
		}
		
		/// <summary>
		/// Adds a new value to the list of values in the comma delimited settings.
		/// </summary>
		/// <param name="aKey">The setting to update.</param>
		/// <param name="newValue">The value to add.</param>
		public void AddValue(string aKey, object newValue) 
		{
			string aValue;

			try
			{
				aValue = (string) Convert.ChangeType(newValue, TypeCode.String);
			}
			catch (Exception ex)
			{
				throw ex;
			}

			if (KeyExists(aKey)) 
			{
				XmlElement settingElement = this._GetSettingsElement(aKey);
				// Get the values from the key.
				string[] oldValues = this._GetValues(aKey);
				// Is the value to be added already in the list of values?
				int indexFound = Array.IndexOf(oldValues, aValue.Trim());
				if (indexFound >= 0)
					// Value already there so just exit.
					return;
				else {
					// Value not there so add it; an empty list takes it as its only item.
					string oldValue = this.GetValue(aKey);
					settingElement.SetAttribute("value", String.Format(oldValue.Length == 0 ? "{1}" : "{0},{1}", oldValue, this._encodeCommas(aValue.Trim())));
					dirty = true;
				}
			}
			else
				// Create a new key with the specified value.
				this._CreateSettingsElement(aKey, aValue.Trim() );
		}

		/// <summary>
		/// Adds a list of values to the comma delimited settings.
		/// </summary>
		/// <param name="aKey">The setting to update.</param>
		/// <param name="newValues">The values to add.</param>
		public void AddValues(string aKey, object[] newValues) 
		{
			for (int i=0; i<newValues.Length; i++) 
			{
				try
				{
					AddValue(aKey, Convert.ChangeType(newValues[i], TypeCode.String));
				}
				catch (Exception ex)
				{
					throw ex;
				}
			}
		}

		/// <summary>
		/// Replaces the values stored under the specified key with a new list of values.	
		/// </summary>
		/// <param name="aKey">The key to update.</param>
		/// <param name="newValues">The new list of values to store.</param>
		public void Replace(string aKey, object[] newValues) 
		{
			// An empty array changes nothing, and the key must already exist or the single-value
			// Replace throws.
			if (newValues.Length >= 1)
				// Replace the key with the first value.
				Replace(aKey, newValues[0]);

			// Starts at index 1 because the first item already overwrote the whole value; the rest
			// go through AddValue, so duplicates are dropped.
			for (int i=1; i < newValues.Length; i++) 
			{
				// Add the remaining values.
				try
				{
					AddValue(aKey, Convert.ChangeType(newValues[i], TypeCode.String));
				}
				catch (Exception ex)
				{
					throw ex;
				}
			}
		}

		/// <summary>
		/// Replaces an existing value with a new value.
		/// </summary>
		/// <param name="aKey">The key to update.</param>
		/// <param name="newValue">The new value.</param>
		public void Replace(string aKey, object newValue) 
		{
			XmlElement settingElement = this._GetSettingsElement(aKey);
			string aValue;
			if (settingElement == null)
				throw new ApplicationException(string.Format("The key {0} does not exist.", aKey));
			
			try
			{
				aValue = (string) Convert.ChangeType(newValue, TypeCode.String);
			}
			catch (Exception ex)
			{
				throw ex;
			}

			settingElement.SetAttribute("value", this._encodeCommas(aValue.Trim()));
			dirty = true;
		}

		/// <summary>
		/// Replaces an existing value that resides in the comma delimited list under the specified
		/// key.
		/// </summary>
		/// <param name="aKey">The key to update.</param>
		/// <param name="oldValue">The old value.</param>
		/// <param name="newValue">The new value.</param>
		public void Replace(string aKey, object oldValue, object newValue) 
		{
			XmlElement settingElement = this._GetSettingsElement(aKey);
			if (settingElement == null)
				throw new ApplicationException(string.Format("The key {0} does not exist.", aKey));

			string[] lstValues = this._GetValues(aKey);
			string strOldValue;
			string strNewValue;			
      
			try
			{
				strOldValue = (string) Convert.ChangeType(oldValue, TypeCode.String);
				strNewValue = (string) Convert.ChangeType(newValue, TypeCode.String);
			}
			catch (Exception ex)
			{
				throw ex;
			}

			// Only the first matching item is replaced; a missing old value throws rather than
			// adding.
			int indexFound = Array.IndexOf(lstValues, strOldValue.Trim() );
			if (indexFound >= 0) 
			{
				lstValues[indexFound] = strNewValue.Trim();
        settingElement.SetAttribute("value", string.Join(",", this._encodeCommas(lstValues)));
				dirty = true;
			}
			else
				throw new ApplicationException(string.Format("The value {0} does not exist in the configuration setting with the key {1}.", strOldValue.Trim(), aKey) );
		}

		/// <summary>
		/// Removes the entire setting, including all attributes.
		/// </summary>
		/// <param name="aKey">The key to remove.</param>
		public void Remove(string aKey) 
		{
			// Is there a setting that matches the specified key?
			XmlElement settingElement = this._GetSettingsElement(aKey);
			// If we found something, remove it.
			if (settingElement != null)
			{
				settingElement.ParentNode.RemoveChild(settingElement);
				
				// Mark the document as dirty.
				dirty = true;
			}
		}

		/// <summary>
		/// Removes the value from the comma delimited list of values associated with the specified
		/// key.
		/// </summary>
		/// <param name="aKey">The key that contains the comma delimited list.</param>
		/// <param name="aValue">The value to remove from the list.</param>
		public void RemoveValue(string aKey, object aValue) 
		{
			XmlElement settingElement = this._GetSettingsElement(aKey);
			if (settingElement != null)
			{
				string strValue;

				// Get the list of values.
				string[] lstValues = this._GetValues(aKey);
				if (lstValues != null)
				{
					try
					{
						strValue = (string) Convert.ChangeType(aValue, TypeCode.String);
					}
					catch (Exception ex)
					{
						throw ex;
					}

					// Determine if the value is part of the list.
					int indexFound = Array.IndexOf(lstValues, strValue.Trim() );
					// If the value is part of the list, remove it.
					if (indexFound >= 0) 
					{
						// Copies everything before and after the found index into an array one
						// shorter, e.g. removing index 1 of [a,b,c] gives [a,c]. Removing the only
						// item leaves an empty value, not a deleted key.
						string[] lstRetVal = new string[lstValues.Length - 1];

						switch(indexFound)
						{
							case 0:
								Array.Copy(lstValues, 1, lstRetVal, 0, lstValues.Length - 1);
								break;
							default:
								Array.Copy(lstValues, 0, lstRetVal, 0, indexFound);
								Array.Copy(lstValues, indexFound + 1, lstRetVal, indexFound, lstValues.Length - (indexFound + 1));
								break;
						}

                // update the setting
                settingElement.SetAttribute("value", string.Join(",", this._encodeCommas(lstRetVal)));
              
						dirty = true;
					}
				}
			}		
		}
		
		/// <summary>
		/// Saves any changes to the application's configuration file.
		/// </summary>
		public void Save() 
		{
			try 
			{
				// only save is the data was changed
				if (dirty)
				{
					xml.Save(configFileName);
					dirty = false;
				}
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

		/// <summary>
		/// Determines if there are any pending changes that haven't been saved.
		/// </summary>
		/// <returns><code>true</code> if there are pending changes.  Otherwise returns
		/// <code>false</code>.</returns>
		public bool HasPendingChanges 
		{ 
			get 
			{
				return dirty;
			} 
		}

		/// <summary>
		/// Determines if a setting has changed in-memory.
		/// </summary>
		/// <param name="aKey">The key to check.</param>
		/// <returns><code>true</code> if the current value has been modified.  Otherwise returns
		/// <code>false</code>.</returns>
		public bool HasSettingChanged(string aKey) 
		{
			// Compares against the values the configuration system loaded at startup, not the file
			// on disk, so a saved change still reports as changed until restart.
			string origValue = ConfigurationSettings.AppSettings[aKey];
			return (origValue != GetValue(aKey));
		}

		/// <summary>
		/// Undoes any in-memory changes made since the configuration setting was last saved.
		/// </summary>
		public void AbandonChanges() 
		{
			XmlDocument newDoc = new XmlDocument();
			try
			{
				// Reloads from disk into a new document and swaps it in only after the load
				// succeeds, so a failed load leaves the current state untouched.
				newDoc.Load(configFileName);
			}
			catch (Exception ex) 
			{
				throw ex;
			}		
			
			XmlElement newAppSettingsElement = (newDoc.SelectSingleNode("//configuration/appSettings") as XmlElement);
			// A missing appSettings section is created in memory only, without setting dirty, so
			// the file is not rewritten for it.
			if (newAppSettingsElement == null && newDoc.DocumentElement != null)
			{
				newAppSettingsElement = newDoc.CreateElement("appSettings");
				newDoc.DocumentElement.AppendChild(newAppSettingsElement);
			}

			this.xml = newDoc;
			if (newAppSettingsElement != null)
				this.appSettingsElement = newAppSettingsElement;
			this.dirty = false;
		}

		/// <summary>
		/// Gets the parent element for the appSettings.
		/// </summary>
		/// <returns>An <code>XmlElement</code> that represents the appSettings element.</returns>
		public XmlElement GetAppSettingsElement() 
		{
			return this.appSettingsElement;
		}

		#region Private Methods

		private XmlElement _CreateSettingsElement(string aKey) 
		{
			// Create an appSetting element for the specified key
			XmlElement settingElement = xml.CreateElement("add");
			settingElement.SetAttribute("key", aKey);
			settingElement.SetAttribute("value", "");
			// Requires Init to have found or created appSettings; marks the document dirty so the
			// new key gets written on Save.
			appSettingsElement.AppendChild(settingElement);

			dirty = true;
			return settingElement;
		}

		private XmlElement _CreateSettingsElement(string aKey, string aValue) 
		{
			XmlElement settingElement = this._CreateSettingsElement(aKey);
			settingElement.SetAttribute("value", this._encodeCommas(aValue));
			return settingElement;
		}

		/// <summary>
		/// A null key is searched as the empty string, and the first "add" element with that key
		/// wins if duplicates exist.
		/// </summary>
		private XmlElement _GetSettingsElement(string aKey) 
		{
			// Only direct "add" children of appSettings are searched; settings in other sections
			// or nested elements are ignored.
			string keyToFind = (aKey == null) ? "" : aKey;
			foreach (XmlNode node in appSettingsElement.SelectNodes("add"))
			{
				XmlElement settingElement = node as XmlElement;
				if (settingElement != null && settingElement.GetAttribute("key") == keyToFind)
					return settingElement;
			}
			return null;
		}

		private string[] _GetValues(string aKey) 
		{
			XmlElement settingElement = this._GetSettingsElement(aKey);

			if (settingElement != null)
			{
				// Splitting on raw commas is correct only because stored items have their commas
				// encoded; each item is decoded again. An empty value yields one empty item, not zero.
				return this._decodeCommas(settingElement.GetAttribute("value").Split( new char[] {','}));
			}
			else
				return null;
		}

		private string _encodeCommas(string aValue) 
		{
			// replace commas with character codes
			return aValue.Replace(",", "&amp;comma;");			
		}

		private string[] _encodeCommas(string[] values) 
		{
			// Encodes the array in place and returns the same array, so the caller's array is
			// modified.
			for (int i=0; i<values.Length; i++)
				values[i] = this._encodeCommas(values[i]);

			return values;
		}

		private string _decodeCommas(string aValue) 
		{
			// decode commas
			return aValue.Replace("&amp;comma;", ",");
		}

		private string[] _decodeCommas(string[] values) 
		{
			for (int i=0; i<values.Length; i++)
				values[i] = this._decodeCommas(values[i]);

			return values;
		}

		#endregion

		#region Destructors

		/// <summary>
		/// Releases resources used by the <code>AppSettingsManager</code> class.	
		/// </summary>
		~AppSettingsManager() 
		{
			// auto save when destuctor invoked since there isn't an explicit 'close' in Windows;
			// a file that can't be written loses the changes instead of ending the process
			try 
			{
				this.Save();
			}
			catch (Exception)
			{
			}
			finally 
			{
				xml = null;
			}
		}

		#endregion
	}
}
