// Stand-in for SharpShell's COMServerAssociation attribute (SharpShell is not served): names the
// kinds of shell items an extension is registered for. Only read by a registration tool.
using System;

namespace SharpShell.Attributes
{
    public enum AssociationType
    {
        AllFiles,
        AllFilesAndFolders
    }

    [AttributeUsage(AttributeTargets.Class, AllowMultiple = true)]
    public sealed class COMServerAssociationAttribute : Attribute
    {
        public COMServerAssociationAttribute(AssociationType associationType)
        {
            AssociationType = associationType;
        }

        public AssociationType AssociationType { get; }
    }
}
