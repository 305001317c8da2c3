/*
 * Reflection helpers that read a type's or object's public instance properties, returning either
 * their names or name-to-text dictionaries, optionally limited to properties declared exactly as
 * string, with keys prefixed by the caller's text.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Newtonsoft.Json;
using Infragistics;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;

namespace Client.Extensions
{
	public static class ObjectExtensions
	{
		public static List<string> GetAllPropertyNames(this Type typ)
		{
			return
				typ.GetProperties(BindingFlags.Instance | BindingFlags.Public)
					.Select(t => t.Name)
					.ToList();
		}


		/// <summary>
		/// The prefix is prepended as is, so "row." with a string property Name gives "row.Name".
		/// </summary>
		public static List<string> GetStringPropertyNames(this Type typ, string keyPrefix = "")
		{
			return
				typ.GetProperties(BindingFlags.Instance | BindingFlags.Public)
					.Where(x => x.PropertyType == typeof(string))
					.Select(x => keyPrefix + x.Name)
					.ToList();
		}


		/// <summary>
		/// Convert.ToString turns a null property value into an empty string, and any other value
		/// into its own ToString text.
		/// </summary>
		public static Dictionary<string, string> GetAllPropertyDictionary(this object obj)
		{
			return
				obj.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public)
					.ToDictionary(x => x.Name, x => Convert.ToString(x.GetValue(obj)));
		}


		public static Dictionary<string, string> GetStringPropertyDictionary(this object obj, string keyPrefix = "")
		{
			return
				obj.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public)
					.Where(x => x.PropertyType == typeof(string))
					.ToDictionary(x => keyPrefix + x.Name, x => Convert.ToString(x.GetValue(obj)));
		}
	}
}
