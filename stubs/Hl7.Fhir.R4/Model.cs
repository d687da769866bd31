// Replacement for the FHIR R4 model of Hl7.Fhir.R4 (Firely SDK; its served versions do not support net48).
// Plain classes with the elements the callers use; FhirJsonSerializer/FhirJsonParser turn them into FHIR JSON
// (camelCase element names, no empty elements, "resourceType" on resources, enum codes as FHIR codes).
using System;
using System.Collections.Generic;
using System.Linq;

namespace Hl7.Fhir.Introspection
{
    /// <summary>The FHIR type a class stands for (its name is written as resourceType for resources).</summary>
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = false, Inherited = false)]
    public sealed class FhirTypeAttribute : Attribute
    {
        public FhirTypeAttribute(string name)
        {
            Name = name;
        }

        public string Name { get; }

        public bool IsResource { get; set; }
    }

    /// <summary>A property that is no FHIR element: it is not serialized.</summary>
    [AttributeUsage(AttributeTargets.Property)]
    public sealed class NotMappedAttribute : Attribute
    {
    }
}

namespace Hl7.Fhir.Utility
{
    /// <summary>The code a FHIR enum member is written as.</summary>
    [AttributeUsage(AttributeTargets.Field)]
    public sealed class EnumLiteralAttribute : Attribute
    {
        public EnumLiteralAttribute(string literal)
        {
            Literal = literal;
        }

        public string Literal { get; }
    }
}

namespace Hl7.Fhir.Model
{
    using Hl7.Fhir.Utility;

    /// <summary>
    /// Base has no members in this stub, while the Firely SDK's Base has members of its own, such
    /// as TypeName.
    /// </summary>
    public abstract class Base
    {
    }

    public abstract class Element : Base
    {
        public string ElementId { get; set; }
        public List<Extension> Extension { get; set; } = new List<Extension>();
    }

    public abstract class DataType : Element
    {
    }

    public abstract class PrimitiveType : DataType
    {
        public abstract object ObjectValue { get; }
    }

    public class FhirString : PrimitiveType
    {
        public FhirString() { }
        public FhirString(string value) { Value = value; }
        public string Value { get; set; }
        public override object ObjectValue => Value;
    }

    public class FhirBoolean : PrimitiveType
    {
        public FhirBoolean() { }
        public FhirBoolean(bool? value) { Value = value; }
        public bool? Value { get; set; }
        public override object ObjectValue => Value;
    }

    public class FhirUri : PrimitiveType
    {
        public FhirUri() { }
        public FhirUri(string value) { Value = value; }
        public string Value { get; set; }
        public override object ObjectValue => Value;
    }

    public class Code : PrimitiveType
    {
        public Code() { }
        public Code(string value) { Value = value; }
        public string Value { get; set; }
        public override object ObjectValue => Value;
    }

    public class Extension : Element
    {
        public Extension() { }
        public Extension(string url, DataType value) { Url = url; Value = value; }
        public string Url { get; set; }
        public DataType Value { get; set; }
    }

    public class Coding : DataType
    {
        public Coding() { }
        public Coding(string system, string code) { System = system; Code = code; }
        public Coding(string system, string code, string display) : this(system, code) { Display = display; }
        public string System { get; set; }
        public string Version { get; set; }
        public string Code { get; set; }
        public string Display { get; set; }
    }

    public class CodeableConcept : DataType
    {
        public CodeableConcept() { }
        public CodeableConcept(string system, string code) { Coding.Add(new Coding(system, code)); }
        public CodeableConcept(string system, string code, string text) : this(system, code) { Text = text; }
        public List<Coding> Coding { get; set; } = new List<Coding>();
        public string Text { get; set; }
    }

    public class Identifier : DataType
    {
        public Identifier() { }
        public Identifier(string system, string value) { System = system; Value = value; }
        /// <summary>
        /// Use is a plain string in this stub. In the Firely SDK, Identifier.Use is the nullable
        /// enum Identifier.IdentifierUse, and HumanName.Use and Address.Use are enums too
        /// (HumanName.NameUse, Address.AddressUse), written as their codes.
        /// </summary>
        public string Use { get; set; }
        public CodeableConcept Type { get; set; }
        public string System { get; set; }
        public string Value { get; set; }
    }

    public class HumanName : DataType
    {
        public string Use { get; set; }
        public string Text { get; set; }
        public string Family { get; set; }
        public IEnumerable<string> Given { get; set; }
        public IEnumerable<string> Prefix { get; set; }

        public HumanName WithGiven(string given)
        {
            Given = (Given ?? Enumerable.Empty<string>()).Concat(new[] { given }).ToList();
            return this;
        }

        public HumanName AndFamily(string family)
        {
            Family = family;
            return this;
        }
    }

    public class Address : DataType
    {
        public string Use { get; set; }
        public string Text { get; set; }
        public IEnumerable<string> Line { get; set; }
        public string City { get; set; }
        public string PostalCode { get; set; }
        public string Country { get; set; }
    }

    public class Meta : Element
    {
        public string VersionId { get; set; }
        public DateTimeOffset? LastUpdated { get; set; }
        public string Source { get; set; }
        public IEnumerable<string> Profile { get; set; }
    }

    public class ResourceReference : DataType
    {
        public ResourceReference() { }
        public ResourceReference(string reference) { Reference = reference; }
        public FhirString ReferenceElement { get; set; }
        public FhirUri TypeElement { get; set; }
        [Hl7.Fhir.Introspection.NotMapped] public string Reference { get => ReferenceElement?.Value; set => ReferenceElement = value == null ? null : new FhirString(value); }
        [Hl7.Fhir.Introspection.NotMapped] public string Type { get => TypeElement?.Value; set => TypeElement = value == null ? null : new FhirUri(value); }
        public Identifier Identifier { get; set; }
        public string Display { get; set; }
    }

    public abstract class Resource : Base
    {
        public string Id { get; set; }
        public Meta Meta { get; set; }
        public string TypeName => GetType().GetCustomAttributes(typeof(Hl7.Fhir.Introspection.FhirTypeAttribute), true)
            .OfType<Hl7.Fhir.Introspection.FhirTypeAttribute>().Select(a => a.Name).FirstOrDefault() ?? GetType().Name;
    }

    public abstract class DomainResource : Resource
    {
        public List<Resource> Contained { get; set; } = new List<Resource>();
        public List<Extension> Extension { get; set; } = new List<Extension>();
    }
}
