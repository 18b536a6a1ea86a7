/*
 * Holds the settings for a file search: a wildcard filter compiled into a regex, size and date
 * bounds, and flags for recursion, files-only and hidden items. Setting Filter rebuilds
 * FilterRegex, and toggling FilterIgnoreCase re-runs that setter, so the regex follows both.
 * FilterMatches tests names against that regex. Assign copies every field, which lets one instance
 * clone another. The ICustomTypeDescriptor part exposes an empty property list to designers.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Text.RegularExpressions;

namespace Cysaren.Shell
{
	[DebuggerDisplay("RecursiveSearch={RecursiveSearch} Filter={Filter} (Regex is {FilterRegex}) MaxFileSize={MaxFileSize} MinFileSize={MinFileSize} FilesOnly={FilesOnly}")]
	public class SearchOptions : ICustomTypeDescriptor
	{
		public SearchOptions()
		{
			// The filter field is set directly instead of through Filter, so FilterRegex stays
			// null and FilterMatches accepts every name until Filter is assigned.
			this.recursiveSearch = true;
			// With MinFileSize left at 0 and MaxFileSize at ulong.MaxValue, the size range starts
			// as wide as the type allows.
			this.MaxFileSize = ulong.MaxValue;
			this.filterList = new List<string>();
			this.filter = StringDecoder.Decode("KgA=");
		}

		public SearchOptions(SearchOptions other)
		{
			// The field initializer has already set filterIgnoreCase to true, and Assign then
			// overwrites it with the other instance's value along with all other fields.
			this.Assign(other);
		}

		public ulong MaxFileSize { get => this.maxFileSize;
			set => this.maxFileSize = value;
		}

		public ulong MinFileSize { get => this.minFileSize;
			set => this.minFileSize = value;
		}

		public bool RecursiveSearch { get => this.recursiveSearch;
			set => this.recursiveSearch = value;
		}

		/// <summary>
		/// Returns a fresh array each call, so callers cannot change the internal list through it.
		/// </summary>
		public string[] FilterList => this.filterList.ToArray();

		public DateTimeInterval CreationInterval { get => this.creationInterval;
			set => this.creationInterval = value;
		}

		public DateTimeInterval AccessInterval { get => this.accessInterval;
			set => this.accessInterval = value;
		}

		public DateTimeInterval LastWriteInterval { get => this.lastWriteInterval;
			set => this.lastWriteInterval = value;
		}

		[DefaultValue(false)]
		public bool FilesOnly { get => this.filesOnly;
			set => this.filesOnly = value;
		}

		[Category("ShellBrowser")]
		[Description("Define a filter like *.txt so that only certain files will be enumerated")]
		[DefaultValue("*")]
		public string Filter { get => this.filter;
			set
			{
				// A null value is stored as an empty string, but the Filter2Regex calls below
				// still receive the original value.
				this.filter = ((value == null) ? "" : value);
				this.FilterRegex = (this.FilterIgnoreCase ? ShellBrowser.Filter2Regex(value) : ShellBrowser.Filter2Regex(value, RegexOptions.None));
			}
		}

		[Category("ShellBrowser")]
		[Description("Set the FilterRegex property to match against a regular expression. This property is also set if the 'Filter' property is modified.")]
		[DefaultValue(null)]
		public Regex FilterRegex { get => this.filterRegex;
			set => this.filterRegex = value;
		}

		[Category("ShellBrowser")]
		[Description("Per default this property is true, if the Filter property is set to a wildcard, the files are filtered case-insensitive. If this property is false,the files returned are case sensitive, e.g. setting Filter to \"*.png\" will notreturn any files with extensions like \".PNG\".")]
		[DefaultValue(true)]
		public bool FilterIgnoreCase { get => this.filterIgnoreCase;
			set
			{
				// Returning early on an unchanged value skips rebuilding the regex.
				if (this.filterIgnoreCase == value)
				{
					return;
				}
				this.filterIgnoreCase = value;
				// Re-assigning Filter to itself runs its setter, which recompiles FilterRegex with
				// the new case option.
				this.Filter = this.Filter;
			}
		}

		[DefaultValue(false)]
		public bool IncludeHidden { get => this.includeHidden;
			set => this.includeHidden = value;
		}

		public void Assign(SearchOptions other)
		{
			this.filter = other.filter;
			this.filterRegex = other.filterRegex;
			this.filterIgnoreCase = other.filterIgnoreCase;
			this.filesOnly = other.filesOnly;
			this.includeHidden = other.includeHidden;
			// The list is copied so the two instances never share one mutable list; the Regex
			// reference is shared, which works because Regex objects are immutable.
			this.filterList = new List<string>(other.filterList);
			this.lastWriteInterval = other.lastWriteInterval;
			this.recursiveSearch = other.recursiveSearch;
			this.creationInterval = other.creationInterval;
			this.accessInterval = other.accessInterval;
			this.maxFileSize = other.maxFileSize;
			this.minFileSize = other.minFileSize;
		}

		public bool FilterMatches(string p_ObjectName)
		{
			// A null regex matches everything, e.g. right after the default constructor.
			return this.filterRegex == null || this.filterRegex.Match(p_ObjectName).Success;
		}

		public string GetClassName()
		{
			// Passing true for noCustomTypeDesc makes TypeDescriptor ignore this class's own
			// descriptor, so the call does not recurse back into these methods.
			return TypeDescriptor.GetClassName(this, true);
		}

		public AttributeCollection GetAttributes()
		{
			return TypeDescriptor.GetAttributes(this, true);
		}

		public string GetComponentName()
		{
			return TypeDescriptor.GetComponentName(this, true);
		}

		public TypeConverter GetConverter()
		{
			return TypeDescriptor.GetConverter(this, true);
		}

		public EventDescriptor GetDefaultEvent()
		{
			return TypeDescriptor.GetDefaultEvent(this, true);
		}

		public PropertyDescriptor GetDefaultProperty()
		{
			return TypeDescriptor.GetDefaultProperty(this, true);
		}

		public object GetEditor(Type editorBaseType)
		{
			return TypeDescriptor.GetEditor(this, editorBaseType, true);
		}

		public EventDescriptorCollection GetEvents(Attribute[] attributes)
		{
			return TypeDescriptor.GetEvents(this, attributes, true);
		}

		public EventDescriptorCollection GetEvents()
		{
			return TypeDescriptor.GetEvents(this, true);
		}

		public object GetPropertyOwner(PropertyDescriptor pd)
		{
			return this;
		}

		public PropertyDescriptorCollection GetProperties(Attribute[] attributes)
		{
			// The attribute filter is ignored, and both overloads return the same empty set.
			return this.GetProperties();
		}

		public PropertyDescriptorCollection GetProperties()
		{
			// An empty collection means property grids and designers see no properties on this
			// object.
			return new PropertyDescriptorCollection(null);
		}

		private ulong maxFileSize;
		private ulong minFileSize;
		private bool recursiveSearch;
		private DateTimeInterval creationInterval;
		private DateTimeInterval accessInterval;
		private DateTimeInterval lastWriteInterval;
		private bool filesOnly;
		private string filter;
		private Regex filterRegex;
		private bool filterIgnoreCase = true;
		private List<string> filterList;
		private bool includeHidden;
	}
}
