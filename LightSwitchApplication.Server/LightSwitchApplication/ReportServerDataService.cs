namespace LightSwitchApplication
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Linq;
    using System.Linq.Expressions;
    using Microsoft.LightSwitch;
    using Microsoft.LightSwitch.Details.Framework.Server;
    using Microsoft.LightSwitch.Framework.Base;
    
    public sealed class ReportServerDataService : ReportServerData
    {
        [DebuggerNonUserCode()]
        [System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")]
        public ReportServerDataService() : 
                base()
        {
        }
        
        [System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")]
        [DebuggerNonUserCode()]
        private new Application Application
        {
            get
            {
                return LightSwitchApplication.Application.Current;
            }
        }
        
        [DebuggerNonUserCode()]
        [System.CodeDom.Compiler.GeneratedCode("Microsoft.LightSwitch.BuildTasks.CodeGen", "10.0.0.0")]
        private new DataWorkspace DataWorkspace
        {
            get
            {
                return ((DataWorkspace)(((Microsoft.LightSwitch.Details.Framework.Base.DataServiceDetails<ReportServerData, ReportServerData.DetailsClass>)(this.Details)).DataWorkspace));
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        [DebuggerNonUserCode()]
        public abstract class DetailsClass
        {
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly EntitySetEntry<ReportServerDataService, Catalog> __CatalogsEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly EntitySetEntry<ReportServerDataService, Subscription> __SubscriptionsEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly OperationEntry<ReportServerDataService> __SaveChangesEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly QueryOperationEntry<ReportServerDataService, Catalog> __Catalogs_SingleEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly QueryOperationEntry<ReportServerDataService, Catalog> __Catalogs_SingleOrDefaultEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly QueryOperationEntry<ReportServerDataService, Catalog> __Catalogs_AllEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly QueryOperationEntry<ReportServerDataService, Subscription> __Subscriptions_SingleEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly QueryOperationEntry<ReportServerDataService, Subscription> __Subscriptions_SingleOrDefaultEntry;
            
            [EditorBrowsable(EditorBrowsableState.Never)]
            private static readonly QueryOperationEntry<ReportServerDataService, Subscription> __Subscriptions_AllEntry;
            
            static DetailsClass()
            {
                __CatalogsEntry = new EntitySetEntry<ReportServerDataService, Catalog>("Catalogs", __Catalogs_CanInsert, __Catalogs_CanUpdate, __Catalogs_CanDelete, __Catalogs_CanRead, __Catalogs_Inserting, __Catalogs_Inserted, __Catalogs_Updating, __Catalogs_Updated, __Catalogs_Deleting, __Catalogs_Deleted, __Catalogs_Validate);
                __SubscriptionsEntry = new EntitySetEntry<ReportServerDataService, Subscription>("Subscriptions", __Subscriptions_CanInsert, __Subscriptions_CanUpdate, __Subscriptions_CanDelete, __Subscriptions_CanRead, __Subscriptions_Inserting, __Subscriptions_Inserted, __Subscriptions_Updating, __Subscriptions_Updated, __Subscriptions_Deleting, __Subscriptions_Deleted, __Subscriptions_Validate);
                __SaveChangesEntry = new OperationEntry<ReportServerDataService>("SaveChanges", __SaveChanges_CanExecute, __SaveChanges_Executing, __SaveChanges_Executed, __SaveChanges_Failed);
                __Catalogs_SingleEntry = new QueryOperationEntry<ReportServerDataService, Catalog>("Catalogs_Single", __Catalogs_Single_CanExecute, __Catalogs_Single_Executing, __Catalogs_Single_Executed, __Catalogs_Single_Failed, __Catalogs_Single_PreprocessQuery);
                __Catalogs_SingleOrDefaultEntry = new QueryOperationEntry<ReportServerDataService, Catalog>("Catalogs_SingleOrDefault", __Catalogs_SingleOrDefault_CanExecute, __Catalogs_SingleOrDefault_Executing, __Catalogs_SingleOrDefault_Executed, __Catalogs_SingleOrDefault_Failed, __Catalogs_SingleOrDefault_PreprocessQuery);
                __Catalogs_AllEntry = new QueryOperationEntry<ReportServerDataService, Catalog>("Catalogs_All", __Catalogs_All_CanExecute, __Catalogs_All_Executing, __Catalogs_All_Executed, __Catalogs_All_Failed, __Catalogs_All_PreprocessQuery);
                __Subscriptions_SingleEntry = new QueryOperationEntry<ReportServerDataService, Subscription>("Subscriptions_Single", __Subscriptions_Single_CanExecute, __Subscriptions_Single_Executing, __Subscriptions_Single_Executed, __Subscriptions_Single_Failed, __Subscriptions_Single_PreprocessQuery);
                __Subscriptions_SingleOrDefaultEntry = new QueryOperationEntry<ReportServerDataService, Subscription>("Subscriptions_SingleOrDefault", __Subscriptions_SingleOrDefault_CanExecute, __Subscriptions_SingleOrDefault_Executing, __Subscriptions_SingleOrDefault_Executed, __Subscriptions_SingleOrDefault_Failed, __Subscriptions_SingleOrDefault_PreprocessQuery);
                __Subscriptions_AllEntry = new QueryOperationEntry<ReportServerDataService, Subscription>("Subscriptions_All", __Subscriptions_All_CanExecute, __Subscriptions_All_Executing, __Subscriptions_All_Executed, __Subscriptions_All_Failed, __Subscriptions_All_PreprocessQuery);
            }
            
            private DetailsClass()
            {
            }
            
            private static bool __Catalogs_CanInsert(ReportServerDataService d)
            {
                return true;
            }
            
            private static bool __Catalogs_CanUpdate(ReportServerDataService d)
            {
                return true;
            }
            
            private static bool __Catalogs_CanDelete(ReportServerDataService d)
            {
                return true;
            }
            
            private static bool __Catalogs_CanRead(ReportServerDataService d)
            {
                return true;
            }
            
            private static void __Catalogs_Inserting(ReportServerDataService d, Catalog e)
            {
            }
            
            private static void __Catalogs_Inserted(ReportServerDataService d, Catalog e)
            {
            }
            
            private static void __Catalogs_Updating(ReportServerDataService d, Catalog e)
            {
            }
            
            private static void __Catalogs_Updated(ReportServerDataService d, Catalog e)
            {
            }
            
            private static void __Catalogs_Deleting(ReportServerDataService d, Catalog e)
            {
            }
            
            private static void __Catalogs_Deleted(ReportServerDataService d, Catalog e)
            {
            }
            
            private static void __Catalogs_Validate(ReportServerDataService d, Catalog e, EntitySetValidationResultsBuilder r)
            {
            }
            
            private static bool __Subscriptions_CanInsert(ReportServerDataService d)
            {
                return true;
            }
            
            private static bool __Subscriptions_CanUpdate(ReportServerDataService d)
            {
                return true;
            }
            
            private static bool __Subscriptions_CanDelete(ReportServerDataService d)
            {
                return true;
            }
            
            private static bool __Subscriptions_CanRead(ReportServerDataService d)
            {
                return true;
            }
            
            private static void __Subscriptions_Inserting(ReportServerDataService d, Subscription e)
            {
            }
            
            private static void __Subscriptions_Inserted(ReportServerDataService d, Subscription e)
            {
            }
            
            private static void __Subscriptions_Updating(ReportServerDataService d, Subscription e)
            {
            }
            
            private static void __Subscriptions_Updated(ReportServerDataService d, Subscription e)
            {
            }
            
            private static void __Subscriptions_Deleting(ReportServerDataService d, Subscription e)
            {
            }
            
            private static void __Subscriptions_Deleted(ReportServerDataService d, Subscription e)
            {
            }
            
            private static void __Subscriptions_Validate(ReportServerDataService d, Subscription e, EntitySetValidationResultsBuilder r)
            {
            }
            
            private static bool __SaveChanges_CanExecute(ReportServerDataService d, bool r)
            {
                return r;
            }
            
            private static void __SaveChanges_Executing(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __SaveChanges_Executed(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __SaveChanges_Failed(ReportServerDataService d, object[] args, Exception ex)
            {
            }
            
            private static bool __Catalogs_Single_CanExecute(ReportServerDataService d, bool r)
            {
                return r;
            }
            
            private static void __Catalogs_Single_Executing(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Catalogs_Single_Executed(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Catalogs_Single_Failed(ReportServerDataService d, object[] args, Exception ex)
            {
            }
            
            private static IQueryable __Catalogs_Single_PreprocessQuery(ReportServerDataService d, object[] args)
            {
                return (IQueryable<Catalog>)args[1];
            }
            
            private static bool __Catalogs_SingleOrDefault_CanExecute(ReportServerDataService d, bool r)
            {
                return r;
            }
            
            private static void __Catalogs_SingleOrDefault_Executing(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Catalogs_SingleOrDefault_Executed(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Catalogs_SingleOrDefault_Failed(ReportServerDataService d, object[] args, Exception ex)
            {
            }
            
            private static IQueryable __Catalogs_SingleOrDefault_PreprocessQuery(ReportServerDataService d, object[] args)
            {
                return (IQueryable<Catalog>)args[1];
            }
            
            private static bool __Catalogs_All_CanExecute(ReportServerDataService d, bool r)
            {
                return r;
            }
            
            private static void __Catalogs_All_Executing(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Catalogs_All_Executed(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Catalogs_All_Failed(ReportServerDataService d, object[] args, Exception ex)
            {
            }
            
            private static IQueryable __Catalogs_All_PreprocessQuery(ReportServerDataService d, object[] args)
            {
                return (IQueryable<Catalog>)args[0];
            }
            
            private static bool __Subscriptions_Single_CanExecute(ReportServerDataService d, bool r)
            {
                return r;
            }
            
            private static void __Subscriptions_Single_Executing(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Subscriptions_Single_Executed(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Subscriptions_Single_Failed(ReportServerDataService d, object[] args, Exception ex)
            {
            }
            
            private static IQueryable __Subscriptions_Single_PreprocessQuery(ReportServerDataService d, object[] args)
            {
                return (IQueryable<Subscription>)args[1];
            }
            
            private static bool __Subscriptions_SingleOrDefault_CanExecute(ReportServerDataService d, bool r)
            {
                return r;
            }
            
            private static void __Subscriptions_SingleOrDefault_Executing(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Subscriptions_SingleOrDefault_Executed(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Subscriptions_SingleOrDefault_Failed(ReportServerDataService d, object[] args, Exception ex)
            {
            }
            
            private static IQueryable __Subscriptions_SingleOrDefault_PreprocessQuery(ReportServerDataService d, object[] args)
            {
                return (IQueryable<Subscription>)args[1];
            }
            
            private static bool __Subscriptions_All_CanExecute(ReportServerDataService d, bool r)
            {
                return r;
            }
            
            private static void __Subscriptions_All_Executing(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Subscriptions_All_Executed(ReportServerDataService d, object[] args)
            {
            }
            
            private static void __Subscriptions_All_Failed(ReportServerDataService d, object[] args, Exception ex)
            {
            }
            
            private static IQueryable __Subscriptions_All_PreprocessQuery(ReportServerDataService d, object[] args)
            {
                return (IQueryable<Subscription>)args[0];
            }
        }
    }
}
