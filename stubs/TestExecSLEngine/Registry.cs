// Part of the engine stand-in (stubs/TestExecSLEngine): the engine's security (its users and who is
// logged in) and its registrations of testplans and UUT types, each holding what the host adds.
using System;
using System.Collections.Generic;
using DorveTor;

namespace TestExecSLEngine
{
	public partial class Security : DorveTor.Security
	{
		private readonly Dictionary<string, string> users = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

		/// <summary>The user logged in, or null.</summary>
		public string UserName { get; private set; }

		public void AddUser(string userName, string password)
		{
			users[userName] = password;
		}

		/// <summary>Logs the user in when the password is the user's; otherwise nobody stays logged in.</summary>
		public bool Login(string UserName, string Password)
		{
			string password;
			this.UserName = users.TryGetValue(UserName, out password) && password == Password ? UserName : null;
			return this.UserName != null;
		}

		public bool IsAUserLoggedIn()
		{
			return UserName != null;
		}

		public bool DoLoginDialog()
		{
			throw new NotSupportedException("DoLoginDialog");
		}
	}

	/// <summary>Registered items in order, found by 1-based position or by name; a name that isn't there gives null.</summary>
	public class Registered<T>
	{
		private readonly List<T> items = new List<T>();
		private readonly Func<T, string> nameOf;

		public Registered(Func<T, string> nameOf)
		{
			this.nameOf = nameOf;
		}

		public int Count { get { return items.Count; } }

		public T Get(object index)
		{
			string name = index as string;
			if (name != null)
				return items.Find(i => string.Equals(nameOf(i), name, StringComparison.OrdinalIgnoreCase));
			int position = Convert.ToInt32(index);
			if (position < 1 || position > items.Count)
				throw new ArgumentException("No item " + index + " in the collection", "index");
			return items[position - 1];
		}

		protected T Insert(T item)
		{
			items.Add(item);
			return item;
		}
	}

	public partial class RegisteredTestplans : Registered<RegisteredTestplan>, DorveTor.RegisteredTestplans
	{
		public RegisteredTestplans() : base(t => t.Path)
		{
		}

		DorveTor.RegisteredTestplan IRegisteredTestplans.this[object index] { get { return Get(index); } }
		public RegisteredTestplan this[object index] { get { return Get(index); } }

		public RegisteredTestplan Add(string path, string defaultVariant)
		{
			return Insert(new RegisteredTestplan(path, defaultVariant));
		}
	}

	public partial class RegisteredTestplan : DorveTor.RegisteredTestplan
	{
		public RegisteredTestplan(string path, string defaultVariant)
		{
			Path = path;
			DefaultVariant = defaultVariant;
		}

		public string Path { get; private set; }
		public string DefaultVariant { get; private set; }
	}

	/// <summary>The registered UUT types by name; each names the registered testplan (1-based) that tests it.</summary>
	public partial class RegisteredUUTs : Registered<RegisteredUUT>, DorveTor.RegisteredUUTs
	{
		public RegisteredUUTs() : base(u => u.Name)
		{
		}

		DorveTor.RegisteredUUT IRegisteredUUTs.this[object index] { get { return Get(index); } }
		public RegisteredUUT this[object index] { get { return Get(index); } }

		public RegisteredUUT Add(string name, string description, int testplanIndex)
		{
			return Insert(new RegisteredUUT(name, description, testplanIndex));
		}
	}

	public partial class RegisteredUUT : DorveTor.RegisteredUUT
	{
		public RegisteredUUT(string name, string description, int testplanIndex)
		{
			Name = name;
			Description = description;
			TestplanIndex = testplanIndex;
		}

		public string Name { get; private set; }
		public string Description { get; private set; }
		public int TestplanIndex { get; private set; }
	}
}
