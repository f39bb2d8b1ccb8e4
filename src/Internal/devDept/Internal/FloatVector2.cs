using System;
using devDept.Geometry;

namespace devDept.Internal {
    /// <summary>
    /// Value type with public mutable fields, so assigning or passing a vector copies it, and
    /// changing the copy leaves the source unchanged.
    /// </summary>
    internal struct FloatVector2 : IEquatable<FloatVector2> {
        public float X;
        public float Y;

        /// <summary>
        /// The vector with both components set to zero.
        /// </summary>
        public static readonly FloatVector2 Zero = new FloatVector2(0f, 0f);

        /// <summary>
        /// Same value as Zero, exposed under a point-style name; both are fixed when the type
        /// initializes.
        /// </summary>
        public static readonly FloatVector2 Origin = Zero;

        /// <summary>
        /// Creates a vector from its two components.
        /// </summary>
        public FloatVector2(float a, float b) {
            X = a;
            Y = b;
        }

        /// <summary>
        /// Determines whether the specified <see cref="FloatVector2"/>, is equal to this instance.
        /// </summary>
        /// <param name="a">The <see cref="FloatVector2"/> to compare with this instance.</param>
        /// <returns>
        /// <c>true</c> if the specified <see cref="FloatVector2"/> is equal to this instance; otherwise, <c>false</c>.
        /// </returns>
        public bool Equals(FloatVector2 a) {
            // Exact float comparison with no tolerance, so a NaN component makes the vector
            // unequal to every vector, itself included.
            return a.X == X && a.Y == Y;
        }

        /// <summary>
        /// Determines whether the specified System.Object is equal to this instance.
        /// </summary>
        /// <param name="a">The System.Object to compare with this instance.</param>
        /// <returns>
        /// <c>true</c> if the specified System.Object is equal to this instance; otherwise, <c>false</c>.
        /// </returns>
        public override bool Equals(object a) {
            if (a == null) {
                return false;
            }
            // Exact type check rejects other boxed types before the unboxing cast, which would
            // otherwise throw InvalidCastException.
            if (a.GetType() != typeof(FloatVector2)) {
                return false;
            }
            return Equals((FloatVector2) a);
        }

        /// <summary>
        /// Gets the hash code.
        /// </summary>
        /// <returns></returns>
        public override int GetHashCode() {
            // Multiplication binds tighter than XOR; scaling X by 397 keeps swapped vectors such
            // as (1,2) and (2,1) from always sharing a hash.
            return X.GetHashCode() * 397 ^ Y.GetHashCode();
        }

        /// <summary>
        /// Implements the == operator.
        /// </summary>
        /// <param name="a">The left.</param>
        /// <param name="b">The right.</param>
        /// <returns></returns>
        public static bool operator ==(FloatVector2 a, FloatVector2 b) {
            return a.Equals(b);
        }

        /// <summary>
        /// Implements the != operator.
        /// </summary>
        /// <param name="a">The left.</param>
        /// <param name="b">The right.</param>
        /// <returns></returns>
        public static bool operator !=(FloatVector2 a, FloatVector2 b) {
            return !a.Equals(b);
        }

        /// <summary>
        /// Returns a <see cref="System.String"/> that represents this instance.
        /// </summary>
        /// <returns>
        /// A <see cref="System.String"/> that represents this instance.
        /// </returns>
        public override string ToString() {
            // X is passed first and Y second, matching the format's argument order.
            return string.Format(ResourceStrings.auy(15088710), X, Y);
        }
    }
}
