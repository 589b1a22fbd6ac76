// Stand-in for the host framework (Microsoft.LightSwitch), which no registry serves: the server
// application, its details and the signed-in user, with only what the project's files call.
using System;
using System.Collections.Generic;
using Microsoft.LightSwitch.Framework.Base;
using Microsoft.LightSwitch.Model;
using Microsoft.LightSwitch.Security;
using Microsoft.LightSwitch.Threading;

namespace Microsoft.LightSwitch
{
    public interface IApplication<TWorkspace>
    {
        IUser User { get; }
    }
}

namespace Microsoft.LightSwitch.Security
{
    public interface IUser
    {
        string Name { get; }

        string FullName { get; }
    }

    /// <summary>The user that the host signs in and hands to the application.</summary>
    public class SignedInUser : IUser
    {
        public SignedInUser(string name, string fullName)
        {
            Name = name;
            FullName = fullName;
        }

        public string Name { get; }

        public string FullName { get; }
    }
}

namespace Microsoft.LightSwitch.Model
{
    public interface IApplicationDefinition
    {
    }
}

namespace Microsoft.LightSwitch.Threading
{
    public interface IDispatcher
    {
    }
}

namespace Microsoft.LightSwitch.Framework.Base
{
    public static class ApplicationProvider
    {
        /// <summary>The server application that was started last.</summary>
        public static object Current { get; internal set; }
    }
}

namespace Microsoft.LightSwitch.Framework.Server
{
    public abstract class ServerApplication<TApplication, TDetails> where TApplication : class
    {
        protected ServerApplication()
        {
            Current = this as TApplication;
            ApplicationProvider.Current = this;
        }

        public static TApplication Current { get; private set; }
    }

    public abstract class ServerApplication<TApplication, TDetails, TWorkspace> : ServerApplication<TApplication, TDetails>, IApplication<TWorkspace>
        where TApplication : class
    {
        protected ServerApplication(IApplicationDefinition applicationDefinition, IDispatcher logicDispatcher)
        {
            // The host signs in the account that runs it.
            User = new SignedInUser(Environment.UserName, string.Empty);
        }

        /// <summary>
        /// User gives the login name of the account that runs the process, and its FullName is
        /// always an empty string; the real LightSwitch server application instead gives the user
        /// who sent the current request.
        /// </summary>
        public IUser User { get; }
    }
}

namespace Microsoft.LightSwitch.Details.Framework.Base
{
    public abstract class ApplicationDetails<TApplication, TDetails>
    {
        private static readonly List<Entry> Entries = new List<Entry>();

        public static void Initialize(TApplication application)
        {
            // Creating the details runs their class constructor, which builds the entries.
            Activator.CreateInstance<TDetails>();
            foreach (Entry entry in Entries)
            {
                entry.Initialized(application);
            }
        }

        public abstract class Entry
        {
            protected Entry(Action<TApplication> initialized)
            {
                Initialized = initialized;
                Entries.Add(this);
            }

            internal Action<TApplication> Initialized { get; }
        }
    }
}

namespace Microsoft.LightSwitch.Details.Framework.Server
{
    using Microsoft.LightSwitch.Details.Framework.Base;

    public abstract class ServerApplicationDetails<TApplication, TDetails> : ApplicationDetails<TApplication, TDetails>
    {
        public new class Entry : ApplicationDetails<TApplication, TDetails>.Entry
        {
            public Entry(Action<TApplication> initialized) : base(initialized)
            {
            }
        }
    }

    public abstract class ServerApplicationDetails<TApplication, TDetails, TPropertySet, TCommandSet, TMethodSet> : ServerApplicationDetails<TApplication, TDetails>
        where TPropertySet : new() where TCommandSet : new() where TMethodSet : new()
    {
        public TPropertySet Properties { get; } = new TPropertySet();

        public TCommandSet Commands { get; } = new TCommandSet();

        public TMethodSet Methods { get; } = new TMethodSet();
    }

    public class ServerApplicationPropertySet<TApplication, TDetails>
    {
    }

    public class ServerApplicationCommandSet<TApplication, TDetails>
    {
    }

    public class ServerApplicationMethodSet<TApplication, TDetails>
    {
    }
}
