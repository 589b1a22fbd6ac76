// Stand-in for the host framework (Microsoft.LightSwitch), which no registry serves: workspaces, data
// services, entity sets and queries, and the entries through which the generated code reaches them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using Microsoft.LightSwitch.Details.Framework;
using Microsoft.LightSwitch.Details.Framework.Base;
using Microsoft.LightSwitch.Details.Framework.Server;
using Microsoft.LightSwitch.Framework;
using Microsoft.LightSwitch.Framework.Base;

namespace Microsoft.LightSwitch.Framework.Base
{
    /// <summary>What the stand-in reaches in a data service whatever its type arguments.</summary>
    internal interface IDataService
    {
        object Workspace { get; set; }

        List<KeyValuePair<string, object>> Changes { get; }
    }

    public abstract class DataWorkspace<TWorkspace, TDetails>
    {
        protected DataWorkspace()
        {
            Details = Activator.CreateInstance<TDetails>();
            ((IDetails)Details).Owner = this;
        }

        internal TDetails Details { get; }
    }

    public abstract class DataService<TService, TDetails> : IDataService
    {
        private readonly List<KeyValuePair<string, object>> changes = new List<KeyValuePair<string, object>>();

        protected DataService()
        {
            // The server's hooks register themselves in its DetailsClass's class constructor, which
            // nothing else runs.
            Type serverDetails = GetType().GetNestedType("DetailsClass", BindingFlags.Public | BindingFlags.NonPublic);
            if (serverDetails != null)
            {
                RuntimeHelpers.RunClassConstructor(serverDetails.TypeHandle);
            }

            Details = Activator.CreateInstance<TDetails>();
            ((IDetails)Details).Owner = this;
        }

        public TDetails Details { get; }

        object IDataService.Workspace { get; set; }

        List<KeyValuePair<string, object>> IDataService.Changes => changes;

        /// <summary>Saves the entities added since the last save through the server's hooks.</summary>
        public void SaveChanges()
        {
            ServerData.Save(this, changes);
            changes.Clear();
        }
    }
}

namespace Microsoft.LightSwitch.Framework
{
    public sealed class EntitySet<TEntity> : IEnumerable<TEntity>
    {
        private readonly IDataService service;
        private readonly string name;

        internal EntitySet(IDataService service, string name)
        {
            this.service = service;
            this.name = name;
        }

        public TEntity AddNew()
        {
            TEntity entity = Activator.CreateInstance<TEntity>();
            service.Changes.Add(new KeyValuePair<string, object>(name, entity));
            return entity;
        }

        public IEnumerator<TEntity> GetEnumerator()
        {
            return ServerData.Query<TEntity, List<TEntity>>(service, name + "_All", new object[0], query => query.ToList()).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }
}

namespace Microsoft.LightSwitch.Details.Framework
{
    public delegate void DetailsCallback<TDetails, TData>(TDetails detailsObject, ref TData data, object state);

    public delegate void DetailsStub<TDetails, TData>(DetailsCallback<TDetails, TData> callback, TDetails detailsObject, object state);

    public sealed class DataWorkspaceDataServiceProperty<TWorkspace, TDetails, TService>
    {
        internal TService Value { get; private set; }

        public sealed class Data : ItemData<DataWorkspaceDataServiceProperty<TWorkspace, TDetails, TService>>
        {
        }

        public sealed class Entry : DetailsEntry<TDetails, Data, DataWorkspaceDataServiceProperty<TWorkspace, TDetails, TService>>
        {
            public Entry(string name, DetailsStub<TDetails, Data> stub) : base(name, stub)
            {
            }

            internal override DataWorkspaceDataServiceProperty<TWorkspace, TDetails, TService> CreateItem(object workspace)
            {
                // The current server application's own subclass of the service, which holds its
                // hooks, serves in its place.
                Type type = ApplicationProvider.Current?.GetType().Assembly.GetTypes()
                    .FirstOrDefault(candidate => typeof(TService).IsAssignableFrom(candidate) && !candidate.IsAbstract) ?? typeof(TService);
                var service = (TService)Activator.CreateInstance(type);
                ((IDataService)service).Workspace = workspace;
                return new DataWorkspaceDataServiceProperty<TWorkspace, TDetails, TService> { Value = service };
            }
        }
    }

    public sealed class DataServiceEntitySetProperty<TService, TDetails, TEntity>
    {
        internal EntitySet<TEntity> Value { get; private set; }

        public sealed class Data : ItemData<DataServiceEntitySetProperty<TService, TDetails, TEntity>>
        {
        }

        public sealed class Entry : DetailsEntry<TDetails, Data, DataServiceEntitySetProperty<TService, TDetails, TEntity>>
        {
            public Entry(string name, DetailsStub<TDetails, Data> stub) : base(name, stub)
            {
            }

            internal override DataServiceEntitySetProperty<TService, TDetails, TEntity> CreateItem(object service)
            {
                return new DataServiceEntitySetProperty<TService, TDetails, TEntity> { Value = new EntitySet<TEntity>((IDataService)service, Name) };
            }
        }
    }

    public sealed class CreateScalarQueryMethod<TService, TDetails, TEntity>
    {
        private object service;
        private string name;

        public MethodInvocation<TService, TDetails, TEntity> CreateInvocation(object[] arguments)
        {
            return new MethodInvocation<TService, TDetails, TEntity>(service, name, arguments);
        }

        public sealed class Data : ItemData<CreateScalarQueryMethod<TService, TDetails, TEntity>>
        {
        }

        public sealed class Entry : DetailsEntry<TDetails, Data, CreateScalarQueryMethod<TService, TDetails, TEntity>>
        {
            public Entry(string name, DetailsStub<TDetails, Data> stub) : base(name, stub)
            {
            }

            internal override CreateScalarQueryMethod<TService, TDetails, TEntity> CreateItem(object service)
            {
                return new CreateScalarQueryMethod<TService, TDetails, TEntity> { service = service, name = Name };
            }
        }
    }

    public sealed class MethodInvocation<TService, TDetails, TEntity>
    {
        private readonly object service;
        private readonly string name;
        private readonly object[] arguments;

        internal MethodInvocation(object service, string name, object[] arguments)
        {
            this.service = service;
            this.name = name;
            this.arguments = arguments;
        }

        /// <summary>
        /// Runs the query: &lt;Set&gt;_Single and &lt;Set&gt;_SingleOrDefault keep the row whose key
        /// equals the argument, then take the single one (or none, for SingleOrDefault).
        /// </summary>
        public TEntity Execute()
        {
            PropertyInfo key = typeof(TEntity).GetProperties().Single(property => property.IsDefined(typeof(KeyAttribute), true));
            return ServerData.Query(service, name, arguments, (IQueryable<TEntity> query) =>
            {
                IEnumerable<TEntity> rows = query.AsEnumerable().Where(row => Equals(key.GetValue(row), arguments[0]));
                return name.EndsWith("_SingleOrDefault", StringComparison.Ordinal) ? rows.SingleOrDefault() : rows.Single();
            });
        }
    }
}

namespace Microsoft.LightSwitch.Details.Framework.Base
{
    /// <summary>What the stand-in reaches in a details object whatever its type arguments.</summary>
    internal interface IDetails
    {
        /// <summary>The workspace or data service that the details belong to.</summary>
        object Owner { get; set; }
    }

    public class ItemData<TItem>
    {
        internal TItem Item { get; set; }
    }

    public abstract class DetailsEntry<TDetails>
    {
        protected DetailsEntry(string name)
        {
            Name = name;
        }

        public string Name { get; }

        internal abstract object GetItem(TDetails details);
    }

    /// <summary>
    /// An entry of a details class: its stub hands the callback the details' own data field, which
    /// the callback fills on first use, so each details object has one item per entry.
    /// </summary>
    public abstract class DetailsEntry<TDetails, TData, TItem> : DetailsEntry<TDetails>
        where TData : ItemData<TItem>, new()
    {
        private readonly DetailsStub<TDetails, TData> stub;

        protected DetailsEntry(string name, DetailsStub<TDetails, TData> stub) : base(name)
        {
            this.stub = stub;
        }

        internal TItem GetTypedItem(TDetails details)
        {
            TItem item = default(TItem);
            stub((TDetails detailsObject, ref TData data, object state) =>
            {
                if (data == null)
                {
                    data = new TData { Item = CreateItem(((IDetails)detailsObject).Owner) };
                }

                item = data.Item;
            }, details, null);
            return item;
        }

        internal override object GetItem(TDetails details)
        {
            return GetTypedItem(details);
        }

        internal abstract TItem CreateItem(object owner);
    }

    public abstract class ItemSet<TDetails>
    {
        internal TDetails Details { get; set; }

        protected object GetItem(DetailsEntry<TDetails> entry)
        {
            return entry.GetItem(Details);
        }
    }

    public class DataWorkspacePropertySet<TWorkspace, TDetails> : ItemSet<TDetails>
    {
    }

    public class DataServicePropertySet<TService, TDetails> : ItemSet<TDetails>
    {
    }

    public class DataServiceMethodSet<TService, TDetails> : ItemSet<TDetails>
    {
    }

    public abstract class DataWorkspaceDetails<TWorkspace, TDetails> : IDetails
    {
        object IDetails.Owner { get; set; }

        public static TService GetValue<TService>(TWorkspace workspace, DataWorkspaceDataServiceProperty<TWorkspace, TDetails, TService>.Entry entry)
        {
            return entry.GetTypedItem(((DataWorkspace<TWorkspace, TDetails>)(object)workspace).Details).Value;
        }
    }

    public abstract class DataWorkspaceDetails<TWorkspace, TDetails, TPropertySet> : DataWorkspaceDetails<TWorkspace, TDetails>
        where TPropertySet : ItemSet<TDetails>, new()
    {
        private TPropertySet properties;

        public TPropertySet Properties => properties ?? (properties = new TPropertySet { Details = (TDetails)(object)this });
    }

    public abstract class DataServiceDetails<TService, TDetails> : IDetails
    {
        object IDetails.Owner { get; set; }

        /// <summary>The workspace that created the data service.</summary>
        public object DataWorkspace => ((IDataService)((IDetails)this).Owner).Workspace;

        public static EntitySet<TEntity> GetValue<TEntity>(TService service, DataServiceEntitySetProperty<TService, TDetails, TEntity>.Entry entry)
        {
            return entry.GetTypedItem(((DataService<TService, TDetails>)(object)service).Details).Value;
        }
    }

    public abstract class DataServiceDetails<TService, TDetails, TPropertySet, TMethodSet> : DataServiceDetails<TService, TDetails>
        where TPropertySet : ItemSet<TDetails>, new() where TMethodSet : ItemSet<TDetails>, new()
    {
        private TPropertySet properties;
        private TMethodSet methods;

        public TPropertySet Properties => properties ?? (properties = new TPropertySet { Details = (TDetails)(object)this });

        public TMethodSet Methods => methods ?? (methods = new TMethodSet { Details = (TDetails)(object)this });
    }
}
