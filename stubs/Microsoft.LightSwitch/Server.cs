// Stand-in for the host framework (Microsoft.LightSwitch), which no registry serves: the server's
// hooks and the report server database, a server that can't be had here, kept in memory.
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.LightSwitch.Details.Framework.Server;

namespace Microsoft.LightSwitch
{
    /// <summary>
    /// Empty in this stub, unlike the LightSwitch class, which takes the entity and property errors
    /// that a validate hook adds to it.
    /// </summary>
    public class EntitySetValidationResultsBuilder
    {
    }
}

namespace Microsoft.LightSwitch.Details.Framework.Server
{
    internal interface IEntitySetHooks
    {
        bool CanInsert(object service);

        bool CanRead(object service);

        void Inserting(object service, object entity);

        void Inserted(object service, object entity);

        void Validate(object service, object entity, EntitySetValidationResultsBuilder results);
    }

    internal interface IOperationHooks
    {
        bool CanExecute(object service);

        void Executing(object service, object[] arguments);

        void Executed(object service, object[] arguments);

        void Failed(object service, object[] arguments, Exception exception);
    }

    internal interface IQueryHooks : IOperationHooks
    {
        IQueryable PreprocessQuery(object service, object[] arguments);
    }

    public sealed class EntitySetEntry<TService, TEntity> : IEntitySetHooks
    {
        private readonly Func<TService, bool> canInsert;
        private readonly Func<TService, bool> canRead;
        private readonly Action<TService, TEntity> inserting;
        private readonly Action<TService, TEntity> inserted;
        private readonly Action<TService, TEntity, EntitySetValidationResultsBuilder> validate;

        /// <summary>
        /// The update and delete checks and hooks are accepted but never stored, so this stub never
        /// runs them, while LightSwitch calls them when entities of the set are updated or deleted.
        /// </summary>
        public EntitySetEntry(string name, Func<TService, bool> canInsert, Func<TService, bool> canUpdate, Func<TService, bool> canDelete, Func<TService, bool> canRead, Action<TService, TEntity> inserting, Action<TService, TEntity> inserted, Action<TService, TEntity> updating, Action<TService, TEntity> updated, Action<TService, TEntity> deleting, Action<TService, TEntity> deleted, Action<TService, TEntity, EntitySetValidationResultsBuilder> validate)
        {
            this.canInsert = canInsert;
            this.canRead = canRead;
            this.inserting = inserting;
            this.inserted = inserted;
            this.validate = validate;
            ServerData.Register(typeof(TService), name, this);
        }

        bool IEntitySetHooks.CanInsert(object service) => canInsert((TService)service);

        bool IEntitySetHooks.CanRead(object service) => canRead((TService)service);

        void IEntitySetHooks.Inserting(object service, object entity) => inserting((TService)service, (TEntity)entity);

        void IEntitySetHooks.Inserted(object service, object entity) => inserted((TService)service, (TEntity)entity);

        void IEntitySetHooks.Validate(object service, object entity, EntitySetValidationResultsBuilder results) => validate((TService)service, (TEntity)entity, results);
    }

    public class OperationEntry<TService> : IOperationHooks
    {
        private readonly Func<TService, bool, bool> canExecute;
        private readonly Action<TService, object[]> executing;
        private readonly Action<TService, object[]> executed;
        private readonly Action<TService, object[], Exception> failed;

        public OperationEntry(string name, Func<TService, bool, bool> canExecute, Action<TService, object[]> executing, Action<TService, object[]> executed, Action<TService, object[], Exception> failed)
        {
            this.canExecute = canExecute;
            this.executing = executing;
            this.executed = executed;
            this.failed = failed;
            ServerData.Register(typeof(TService), name, this);
        }

        bool IOperationHooks.CanExecute(object service) => canExecute((TService)service, true);

        void IOperationHooks.Executing(object service, object[] arguments) => executing((TService)service, arguments);

        void IOperationHooks.Executed(object service, object[] arguments) => executed((TService)service, arguments);

        void IOperationHooks.Failed(object service, object[] arguments, Exception exception) => failed((TService)service, arguments, exception);
    }

    public sealed class QueryOperationEntry<TService, TEntity> : OperationEntry<TService>, IQueryHooks
    {
        private readonly Func<TService, object[], IQueryable> preprocessQuery;

        public QueryOperationEntry(string name, Func<TService, bool, bool> canExecute, Action<TService, object[]> executing, Action<TService, object[]> executed, Action<TService, object[], Exception> failed, Func<TService, object[], IQueryable> preprocessQuery)
            : base(name, canExecute, executing, executed, failed)
        {
            this.preprocessQuery = preprocessQuery;
        }

        IQueryable IQueryHooks.PreprocessQuery(object service, object[] arguments) => preprocessQuery((TService)service, arguments);
    }

    /// <summary>
    /// The report server's tables: the saved rows of each entity type, shared by every workspace for
    /// the life of the process, and the server's hooks by service type and name.
    /// </summary>
    internal static class ServerData
    {
        private static readonly Dictionary<Type, List<object>> Rows = new Dictionary<Type, List<object>>();
        private static readonly Dictionary<string, object> Hooks = new Dictionary<string, object>();

        internal static void Register(Type serviceType, string name, object hooks)
        {
            lock (Hooks)
            {
                Hooks[serviceType.FullName + "/" + name] = hooks;
            }
        }

        /// <summary>Runs the query NAME (&lt;Set&gt;_&lt;Query&gt;) over the saved rows of its set's entity type.</summary>
        internal static TResult Query<TEntity, TResult>(object service, string name, object[] arguments, Func<IQueryable<TEntity>, TResult> select)
        {
            var set = HooksOf<IEntitySetHooks>(service, name.Substring(0, name.IndexOf('_')));
            var query = HooksOf<IQueryHooks>(service, name);
            if ((set != null && !set.CanRead(service)) || (query != null && !query.CanExecute(service)))
            {
                throw new UnauthorizedAccessException("The query " + name + " may not be run.");
            }

            return Run(service, query, arguments, () =>
            {
                IQueryable<TEntity> rows;
                lock (Rows)
                {
                    rows = RowsOf(typeof(TEntity)).Cast<TEntity>().ToList().AsQueryable();
                }

                if (query != null)
                {
                    rows = (IQueryable<TEntity>)query.PreprocessQuery(service, arguments.Concat(new object[] { rows }).ToArray());
                }

                return select(rows);
            });
        }

        /// <summary>Saves the new entities: all of them, or none when a hook refuses or fails.</summary>
        internal static void Save(object service, List<KeyValuePair<string, object>> changes)
        {
            var operation = HooksOf<IOperationHooks>(service, "SaveChanges");
            if (operation != null && !operation.CanExecute(service))
            {
                throw new UnauthorizedAccessException("SaveChanges may not be run.");
            }

            Run(service, operation, new object[0], () =>
            {
                foreach (KeyValuePair<string, object> change in changes)
                {
                    var set = HooksOf<IEntitySetHooks>(service, change.Key);
                    if (set != null && !set.CanInsert(service))
                    {
                        throw new UnauthorizedAccessException("No " + change.Key + " may be added.");
                    }

                    set?.Inserting(service, change.Value);
                    // A new builder is made for each entity and then dropped, so nothing a
                    // validate hook records can stop the save here, unlike LightSwitch, where
                    // validation errors make the save fail.
                    set?.Validate(service, change.Value, new EntitySetValidationResultsBuilder());
                }

                foreach (KeyValuePair<string, object> change in changes)
                {
                    lock (Rows)
                    {
                        RowsOf(change.Value.GetType()).Add(change.Value);
                    }

                    HooksOf<IEntitySetHooks>(service, change.Key)?.Inserted(service, change.Value);
                }

                return changes.Count;
            });
        }

        private static T Run<T>(object service, IOperationHooks operation, object[] arguments, Func<T> body)
        {
            operation?.Executing(service, arguments);
            try
            {
                T result = body();
                operation?.Executed(service, arguments);
                return result;
            }
            catch (Exception exception)
            {
                operation?.Failed(service, arguments, exception);
                throw;
            }
        }

        private static T HooksOf<T>(object service, string name) where T : class
        {
            lock (Hooks)
            {
                return Hooks.TryGetValue(service.GetType().FullName + "/" + name, out object hooks) ? hooks as T : null;
            }
        }

        private static List<object> RowsOf(Type entityType)
        {
            if (!Rows.TryGetValue(entityType, out List<object> rows))
            {
                rows = Rows[entityType] = new List<object>();
            }

            return rows;
        }
    }
}
