/*
 * Holds the matching and identity logic that CPU families share. Subclasses supply Brand and Name
 * and fill Models in their constructors. IsFamily tests a requested family name against Name,
 * while Equals and GetHashCode both key on Name alone, so families with the same Name count as one
 * in sets and dictionaries.
 */
using System.Linq;
using System.Collections.Generic;
using System;
using System.Security.Cryptography;
using Infrastructure.Cpus.Atom;

namespace Infrastructure.Cpus
{
    public abstract class CpuFamilyBase: ICpuFamily
    {
    	public abstract Brand Brand { get; }

    	public abstract string Name { get; }

    	/// <summary>
    	/// Set only by subclasses; the shown families assign the array passed to their constructor,
    	/// including null if that is what the caller passes.
    	/// </summary>
    	public IList<ICpuModel> Models { get; protected set; }

        public virtual bool IsFamily(string familyName)
        {
            if ((familyName == null) || (familyName == string.Empty))
            {
                return false;
            }

            if (this.Name.Equals(familyName))
            {
                return true;
            }

            else
            {
                // Otherwise every space-separated word of Name must appear in familyName as a
                // case-sensitive substring. For example, "Core 2 Duo" matches "Core 2 Duo E8400",
                // but "Core Duo" stops at "2" with a count of 1 of 3 and fails.
                string[] familyNameParts = this.Name.Split(new string[]{" "},
                                                            StringSplitOptions.RemoveEmptyEntries);
            	//if something not found, break - e.g. if none found the count is 0
            	//if all found, count will equal that in this.Name
                int count = 0;
                foreach (string part in familyNameParts)
                {
                    if (familyName.Contains(part))
                    {
                        count++;
                    }
                    else
                    {
                        break;
                    }
                }
                return count == familyNameParts.Length;
            }
        }

        #region Equality and Hashcode
        public override bool Equals(object obj)
        { 
		    if (obj == null )
            {
                return false;
            }
            if(obj is ICpuFamily)
            {   
                ICpuFamily other = (ICpuFamily) obj;
                if (this.Name == null)
				{
					return other.Name == null;
				}
				else
				{
					return this.Name.Equals(other.Name);
				}
            }
            return base.Equals(obj);     
        }
        public override int GetHashCode()
        {
            if (this.Name != null)
		    {
			    return this.Name.GetHashCode();
            }
            return "".GetHashCode();
        }
    	#endregion
    }
}
