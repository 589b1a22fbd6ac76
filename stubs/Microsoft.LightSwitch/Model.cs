// Stand-in for the host framework (Microsoft.LightSwitch), which no registry serves: the model, rule,
// resource and operator types that extensions implement or read, the MEF attributes by which the
// host finds an export's name, and the model items and results builder that the host hands in.
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition;
using System.Globalization;
using System.IO;
using System.Resources;
using Microsoft.LightSwitch.Model;

namespace Microsoft.LightSwitch.Model
{
    public interface IModuleDefinitionLoader
    {
        ResourceManager GetModelResourceManager();

        IEnumerable<Stream> LoadModelFragments();
    }

    [MetadataAttribute]
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ModuleDefinitionLoaderAttribute : Attribute
    {
        public ModuleDefinitionLoaderAttribute(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }

    public interface IStructuralItem
    {
    }

    public interface IAttribute
    {
    }

    public interface INullableType : IStructuralItem
    {
        IStructuralItem UnderlyingType { get; }
    }

    public interface ISemanticType : IStructuralItem
    {
        string Id { get; }

        IStructuralItem UnderlyingType { get; }
    }

    /// <summary>A plain type of the model, such as ":String".</summary>
    public class SimpleType : IStructuralItem
    {
        public SimpleType(string id)
        {
            Id = id;
        }

        public string Id { get; }
    }

    public class SemanticType : ISemanticType
    {
        public SemanticType(string id, IStructuralItem underlyingType)
        {
            Id = id;
            UnderlyingType = underlyingType;
        }

        public string Id { get; }

        public IStructuralItem UnderlyingType { get; }
    }

    public class NullableType : INullableType
    {
        public NullableType(IStructuralItem underlyingType)
        {
            UnderlyingType = underlyingType;
        }

        public IStructuralItem UnderlyingType { get; }
    }
}

namespace Microsoft.LightSwitch.Runtime.Rules
{
    public interface IValidationCodeFactory
    {
        IAttachedValidation Create(IStructuralItem modelItem, IEnumerable<IAttribute> attributes);

        bool IsValid(IStructuralItem modelItem);
    }

    [MetadataAttribute]
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ValidationCodeFactoryAttribute : Attribute
    {
        public ValidationCodeFactoryAttribute(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }

    public interface IAttachedValidation
    {
    }

    public interface IAttachedPropertyValidation : IAttachedValidation
    {
        void Validate(object value, IPropertyValidationResultsBuilder results);
    }

    public interface IPropertyValidationResultsBuilder
    {
        void AddPropertyError(string message);
    }

    /// <summary>Collects the errors that a validation reports for a property.</summary>
    public class PropertyValidationResultsBuilder : IPropertyValidationResultsBuilder
    {
        public List<string> Errors { get; } = new List<string>();

        public void AddPropertyError(string message)
        {
            Errors.Add(message);
        }
    }
}

namespace Microsoft.LightSwitch.Extensibility
{
    [AttributeUsage(AttributeTargets.Method)]
    public sealed class OperatorAttribute : Attribute
    {
        public string DataType { get; set; }

        public bool ImplicitOperator { get; set; }
    }
}

namespace Microsoft.LightSwitch.BaseServices.ResourceService
{
    public interface IResourceProvider
    {
        object GetResource(string resourceId, CultureInfo cultureInfo);
    }

    [MetadataAttribute]
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class ResourceProviderAttribute : Attribute
    {
        public ResourceProviderAttribute(string name)
        {
            Name = name;
        }

        public string Name { get; }
    }
}
