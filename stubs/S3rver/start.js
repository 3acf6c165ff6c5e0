// S3 stand-in for the cloud client's S3 vault (031's AWSS3Direct, 034's AWSS3Util on AWSSDK.S3): runs the
// npm package s3rver (pinned in package.json; `npm ci --prefix stubs/S3rver` installs it) with s3rver's own
// command-line options, e.g.
//   node stubs/S3rver/start.js -d /tmp/s3 -a 127.0.0.1 -p 4569 --configure-bucket vault
// Its keys are s3rver's: access key S3RVER, secret key S3RVER.
// AWSSDK.S3 sends a PutObject body signed in chunks (x-amz-content-sha256 STREAMING-..., Content-Encoding
// aws-chunked), which s3rver 3.7.1 would store with the chunk lines in it; this script takes the data out of
// the chunks before s3rver reads the body, and drops aws-chunked from the stored Content-Encoding, as S3 does.
'use strict';
const { Transform } = require('stream');
const S3rver = require('s3rver');

/**
 * The data of an aws-chunked body: each chunk is "<hex size>[;chunk-signature=...]\r\n<data>\r\n"; the last
 * one has size 0 and may be followed by trailing headers (a checksum), which are dropped.
 */
function decodeChunks() {
  let buffer = Buffer.alloc(0);
  let left = -1; // data bytes of the current chunk still to come; 0: its closing CRLF; -1: a chunk line
  let done = false;
  return new Transform({
    transform(data, encoding, callback) {
      buffer = Buffer.concat([buffer, data]);
      while (!done) {
        if (left < 0) {
          const end = buffer.indexOf('\r\n');
          if (end < 0) break;
          left = parseInt(buffer.toString('latin1', 0, end).split(';')[0], 16);
          if (isNaN(left)) return callback(new Error('Not an aws-chunked body'));
          buffer = buffer.subarray(end + 2);
          done = left === 0;
        } else if (left > 0) {
          if (buffer.length === 0) break;
          const n = Math.min(left, buffer.length);
          this.push(buffer.subarray(0, n));
          buffer = buffer.subarray(n);
          left -= n;
        } else {
          if (buffer.length < 2) break;
          buffer = buffer.subarray(2);
          left = -1;
        }
      }
      if (done) buffer = Buffer.alloc(0);
      callback();
    },
  });
}

const listen = S3rver.prototype.listen;
S3rver.prototype.listen = function (...args) {
  this.middleware.unshift((ctx, next) => {
    if (/^STREAMING-/.test(ctx.get('x-amz-content-sha256'))) {
      ctx.req = ctx.req.pipe(decodeChunks());
      const store = ctx.store;
      ctx.store = Object.create(store, {
        putObject: {
          value: object => {
            const encoding = (object.metadata['content-encoding'] || '').split(',').map(e => e.trim())
              .filter(e => e && e !== 'aws-chunked').join(', ');
            if (encoding) object.metadata['content-encoding'] = encoding;
            else delete object.metadata['content-encoding'];
            return store.putObject(object);
          },
        },
      });
    }
    return next();
  });
  return listen.apply(this, args);
};

require('s3rver/bin/s3rver.js');
